Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs each test of this assembly (or each whose name holds the argument) in a process of its
''' own, since Mono's X drawing can hang when one process starts the program again and again,
''' and ends with the line "N passed, N failed". The stand-in server runs for the whole run.
''' </summary>
Module Program
    ' NUnit captures Console while a test runs, so the report goes to the process's own output.
    Dim Report As TextWriter = Console.Out

    Class Listener
        Implements NUnit.Framework.Interfaces.ITestListener
        Public Sub TestStarted(ByVal test As NUnit.Framework.Interfaces.ITest) Implements NUnit.Framework.Interfaces.ITestListener.TestStarted
        End Sub
        Public Sub TestFinished(ByVal result As NUnit.Framework.Interfaces.ITestResult) Implements NUnit.Framework.Interfaces.ITestListener.TestFinished
            If Not result.HasChildren Then
                Report.WriteLine(result.ResultState.ToString() & " " & result.FullName & " " & result.Message & " " & result.StackTrace)
            End If
        End Sub
        Public Sub TestOutput(ByVal output As NUnit.Framework.Interfaces.TestOutput) Implements NUnit.Framework.Interfaces.ITestListener.TestOutput
            Report.Write(output.Text)
        End Sub
        Public Sub SendMessage(ByVal message As NUnit.Framework.Interfaces.TestMessage) Implements NUnit.Framework.Interfaces.ITestListener.SendMessage
        End Sub
    End Class

    ''' <summary>Runs one test in a child process; OfflineTests' in the network namespace where nothing answers.</summary>
    Function RunOne(ByVal name As String) As Boolean
        Dim offline As String = If(name.Contains(".OfflineTests."), "netns exec urltools-offline mono ", "")
        Dim child As Process = Process.Start(New ProcessStartInfo(If(offline = "", "mono", "ip"), offline & """" & GetType(Program).Assembly.Location & """ --one " & name) With {.UseShellExecute = False})
        If Not child.WaitForExit(180000) Then child.Kill()
        child.WaitForExit()
        Return child.ExitCode = 0
    End Function

    Function Main(ByVal args() As String) As Integer
        If args.Length = 2 AndAlso args(0) = "--one" Then
            Dim runner As New NUnit.Framework.Api.NUnitTestAssemblyRunner(New NUnit.Framework.Api.DefaultTestAssemblyBuilder())
            runner.Load(GetType(Program).Assembly, New Dictionary(Of String, Object)())
            Dim result = runner.Run(New Listener(), NUnit.Framework.Internal.TestFilter.FromXml("<filter><test>" & args(1) & "</test></filter>"))
            Return If(result.FailCount = 0 AndAlso result.PassCount = 1, 0, 1)
        End If
        Directory.CreateDirectory(Harness.StubData)
        Dim port As Integer = New Uri(Environment.GetEnvironmentVariable("http_proxy")).Port
        Dim server As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Harness.Folder, "../../stubs/bin/StubServer.exe") &
                                                                  """ " & port & " """ & Harness.StubData & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        server.StandardOutput.ReadLine()
        server.StandardOutput.ReadToEndAsync()
        Dim passed, failed As Integer
        For Each test As Reflection.MethodInfo In GetType(Program).Assembly.GetTypes().SelectMany(Function(t) t.GetMethods()).Where(Function(m) m.IsDefined(GetType(TestAttribute), False))
            Dim name As String = test.DeclaringType.FullName & "." & test.Name
            If args.Length > 0 AndAlso Not name.Contains(args(0)) Then Continue For
            ' A test that fails is run once more: Mono's X drawing now and then stalls a start.
            Dim ok As Boolean = RunOne(name) OrElse RunOne(name)
            If ok Then passed += 1 Else failed += 1
        Next
        server.Kill()
        Console.WriteLine(passed & " passed, " & failed & " failed")
        Return If(failed = 0 AndAlso passed > 0, 0, 1)
    End Function
End Module

''' <summary>Where the program and the stand-in server keep their files in this run.</summary>
Public Class Harness
    Public Shared StubData As String = Path.Combine(Path.GetTempPath(), "urltools-stub")
    Public Shared Folder As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>
    ''' Runs the program's exe in a child process with these arguments, in a copy of the program
    ''' folder, and returns that process; the caller waits for it or ends it.
    ''' </summary>
    Public Shared Function StartExe(ByVal copy As String, ByVal arguments As String) As Process
        If Not File.Exists(Path.Combine(copy, "URLTools.exe")) Then
            Directory.CreateDirectory(copy)
            For Each file As String In {"URLTools.exe", "URLTools.exe.config", "DotNetZip.dll", "Newtonsoft.Json.dll", "QRCoder.dll"}
                IO.File.Copy(Path.Combine(Folder, file), Path.Combine(copy, file))
            Next
            Microsoft.VisualBasic.FileIO.FileSystem.CopyDirectory(Path.Combine(Folder, "Languages"), Path.Combine(copy, "Languages"))
            IO.File.WriteAllText(Path.Combine(copy, "URLTools.exe.config"), IO.File.ReadAllText(Path.Combine(copy, "URLTools.exe.config")).Replace("74.125.235.56", "127.0.0.1"))
        End If
        Dim start As New ProcessStartInfo("bash", "-c ""cd '" & copy & "' && exec mono URLTools.exe " & arguments & """") With {.UseShellExecute = False}
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        Return Process.Start(start)
    End Function

    ''' <summary>Waits up to a minute for a shown X window whose name (a control's text) starts so.</summary>
    Public Shared Function FindWindow(ByVal name As String) As String
        Dim find As Process = Process.Start(New ProcessStartInfo("bash", "-c ""timeout 60 xdotool search --sync --onlyvisible --name '^" & name & "' | head -1""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim window As String = find.StandardOutput.ReadToEnd().Trim()
        Assert.IsNotEmpty(window, "no window " & name)
        Return window
    End Function

    ''' <summary>Clicks, as a user does, the X window whose name (a control's text) starts so.</summary>
    Public Shared Sub Click(ByVal name As String, ByVal x As Integer, ByVal y As Integer)
        Dim window As String = FindWindow(name)
        ' Lets a sliding or fading window come to rest first.
        Threading.Thread.Sleep(2000)
        Process.Start("xdotool", "mousemove --window " & window & " " & x & " " & y & " click 1").WaitForExit()
    End Sub
End Class

''' <summary>
''' One start of the program in this process, as its own Main starts it: My.Application.Run on a
''' new STA thread, which has its own My.Forms.
''' </summary>
Friend Class Running
    Friend Forms As URL_Tools.My.MyProject.MyForms
    Dim UIThread As Thread
    Dim Anchor As Control

    Public Shared Function Start(Optional ByVal keepSettings As Boolean = False) As Running
        If Not keepSettings Then File.Delete(Path.Combine(Harness.Folder, "settings.xml"))
        Dim program As New Running()
        Dim ready As New ManualResetEvent(False)
        program.UIThread = New Thread(Sub()
                                        program.Forms = URL_Tools.My.MyProject.Forms
                                        program.Anchor = New Control()
                                        program.Anchor.CreateControl()
                                        ready.Set()
                                        URL_Tools.My.MyProject.Application.Run(New String() {})
                                    End Sub)
        program.UIThread.SetApartmentState(ApartmentState.STA)
        program.UIThread.IsBackground = True
        program.UIThread.Start()
        ready.WaitOne()
        Return program
    End Function

    ''' <summary>Runs this on the program's UI thread and returns its value.</summary>
    Public Function UI(Of T)(ByVal work As Func(Of T)) As T
        Return CType(Anchor.Invoke(work), T)
    End Function

    Public Sub UI(ByVal work As Action)
        Anchor.Invoke(work)
    End Sub

    ''' <summary>Starts this on the UI thread without waiting, for work that opens a modal window.</summary>
    Public Sub Later(ByVal work As Action)
        Anchor.BeginInvoke(work)
    End Sub

    Public Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 30)
        Dim limit As Date = Date.Now.AddSeconds(seconds)
        Do Until UI(condition)
            If Date.Now > limit Then Assert.Fail("Timed out waiting")
            Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>Starts the program and waits for Main, after the splash has handed over.</summary>
    Public Shared Function StartToMain(Optional ByVal keepSettings As Boolean = False) As Running
        Dim program As Running = Start(keepSettings)
        program.WaitFor(Function() program.Forms.Main.Visible AndAlso Not program.Forms.Splash.Visible)
        Return program
    End Function

    ''' <summary>Opens Settings over Main with Main's Settings button, as a dialog, and waits until it shows.</summary>
    Public Function OpenSettings() As URL_Tools.Settings
        Later(Sub() Forms.Main.Button3.PerformClick())
        WaitFor(Function() Forms.Settings.Visible)
        Return Forms.Settings
    End Function

    ''' <summary>
    ''' Waits for a message box, presses the button that gives this answer as a user would, and
    ''' returns its title and text, one a line.
    ''' </summary>
    Public Function AnswerMessage(ByVal answer As DialogResult) As String
        Dim box As Form = Nothing
        Dim depth As Integer
        WaitFor(Function()
                    box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible)
                    depth = LoopDepth()
                    Return box IsNot Nothing
                End Function)
        Dim shown As String = UI(Function()
                                     Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
                                     Dim text As String = box.GetType().GetField("msgbox_text", flags).GetValue(box)
                                     Dim buttons As Button() = box.GetType().GetField("buttons", flags).GetValue(box)
                                     buttons.First(Function(b) b IsNot Nothing AndAlso b.Text = answer.ToString()).PerformClick()
                                     Return box.Text & vbLf & text
                                 End Function)
        ' The box's own loop must have returned, or the next step would run inside it.
        WaitFor(Function() LoopDepth() < depth)
        Return shown
    End Function

    ''' <summary>How many message loops the UI thread is in, the program's own and modal ones.</summary>
    Shared Function LoopDepth() As Integer
        Return New StackTrace().GetFrames().Count(Function(f) f.GetMethod().Name = "RunLoop")
    End Function

    ''' <summary>Waits up to 30 s for the program to end.</summary>
    Public Function Ends() As Boolean
        Return UIThread.Join(30000)
    End Function

    ''' <summary>Closes Main as its Close button does and waits for the program to end.</summary>
    Public Sub Close()
        UI(Sub() Forms.Main.Button1.PerformClick())
        Assert.That(Ends(), "the program did not end: " & String.Join(",", Application.OpenForms.Cast(Of Form).Select(Function(f) f.Name & ":" & f.Visible & ":" & f.Text)))
    End Sub
End Class

''' <summary>Tests of Main: each starts the program to Main and closes it with Main's Close button.</summary>
Public MustInherit Class MainWindowTests
    Friend Program As Running
    Friend Main As URL_Tools.Main

    <SetUp>
    Public Sub StartProgram()
        Program = Running.StartToMain()
        Main = Program.Forms.Main
    End Sub

    <TearDown>
    Public Sub CloseProgram()
        Program.Close()
    End Sub
End Class
