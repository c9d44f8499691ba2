''' <summary>
''' The update check at start and in Settings, the updater, single instance and shutdown, through
''' the program's exe in a copy of its folder, clicked as a user does.
''' </summary>
Public Class UpdateTests
    ''' <summary>
    ''' Temp folder the program runs from; SetUp deletes it so no file from an earlier test, such as
    ''' updater.exe, setup-ran.txt or settings.xml, is left in it.
    ''' </summary>
    Dim Copy As String = Path.Combine(Path.GetTempPath(), "urltools-copy")
    Dim Version As String = Path.Combine(Harness.StubData, "version.txt")

    <SetUp>
    Public Sub FreshCopy()
        If Directory.Exists(Copy) Then Directory.Delete(Copy, True)
        ' Written before every test so the update check offers 9.9.9 by default; a test that wants
        ' no update deletes it.
        File.WriteAllText(Version, "9.9.9")
    End Sub

    <TearDown>
    Public Sub NoNewVersion()
        File.Delete(Version)
        ' File.Delete does not throw on a missing file, so this also runs after tests that never
        ' wrote the marker.
        File.Delete(Path.Combine(Harness.StubData, "slow"))
        ' pkill -f matches this pattern against full command lines, so a program or updater a test
        ' left running does not carry into the next test.
        Process.Start("pkill", "-f ""URLTools.exe|updater.exe""").WaitForExit()
    End Sub

    <Test>
    Public Sub UpdateLinkStartsTheUpdaterWhichInstallsTheUpdate()
        Dim program As Process = Harness.StartExe(Copy, "")
        Harness.Click("A new version is available", 180, 8)
        UpdaterInstallsTheUpdateAfter(program)
    End Sub

    <Test>
    Public Sub SettingsCheckForUpdatesTellsNoneOrShowsTheLink()
        File.Delete(Version)
        Dim program As Process = Harness.StartExe(Copy, "")
        Harness.FindWindow("Choose a service")
        Harness.Click("Settings", 10, 8)
        Harness.Click("Check for updates now", 10, 8)
        Harness.FindWindow("You have the newest version.")
        ' Restoring the file makes the second check in the same Settings window find the newer
        ' version.
        File.WriteAllText(Version, "9.9.9")
        Harness.Click("Check for updates now", 10, 8)
        ' Settings stays open: its link starts the updater as the splash's does.
        Harness.Click("A new version is available", 180, 8)
        UpdaterInstallsTheUpdateAfter(program)
    End Sub

    ''' <summary>Checks that the program ends and the updater that it started runs Setup with -update.</summary>
    Sub UpdaterInstallsTheUpdateAfter(ByVal program As Process)
        ' The program must close itself before the updater's Setup run is awaited, polling every
        ' 500 ms for up to 60 s.
        Assert.IsTrue(program.WaitForExit(30000))
        Dim record As String = Path.Combine(Copy, "setup-ran.txt")
        Dim limit As Date = Date.Now.AddSeconds(60)
        Do Until File.Exists(record) OrElse Date.Now > limit
            Threading.Thread.Sleep(500)
        Loop
        ' If the record never appears, ReadAllText throws and the test fails with that error.
        Assert.AreEqual("-update", File.ReadAllText(record).Trim())
        Assert.IsTrue(File.Exists(Path.Combine(Copy, "updater.exe")))
    End Sub

    <Test>
    Public Sub CancelDuringTheDownloadEndsTheUpdater()
        ' The marker slows the download enough that Cancel can be clicked while it runs.
        File.WriteAllText(Path.Combine(Harness.StubData, "slow"), "")
        Dim updater As Process = Harness.StartExe(Copy, "-update")
        Harness.FindWindow("Downloading")
        Harness.Click("Cancel", 10, 8)
        Harness.FindWindow("Update canceled!")
        Assert.IsTrue(updater.WaitForExit(30000))
        ' A canceled download leaves no Setup.exe in the folder.
        Assert.IsFalse(File.Exists(Path.Combine(Copy, "Setup.exe")))
    End Sub

    <Test>
    Public Sub APortableCopyDoesNotStartTheUpdater()
        Directory.CreateDirectory(Copy)
        ' Marks the copy portable; the splash still shows the link, but the program then ends
        ' without placing updater.exe.
        File.WriteAllText(Path.Combine(Copy, "settings.xml"), "<Settings><SURLT.AutoCheckUpdate>True</SURLT.AutoCheckUpdate><SURLT.UseSplash>True</SURLT.UseSplash>" &
                          "<SURLT.Language>English</SURLT.Language><SURLT.Private.IsPortable>True</SURLT.Private.IsPortable></Settings>")
        Dim program As Process = Harness.StartExe(Copy, "")
        Harness.Click("A new version is available", 180, 8)
        Assert.IsTrue(program.WaitForExit(30000))
        Assert.IsFalse(File.Exists(Path.Combine(Copy, "updater.exe")))
    End Sub

    <Test>
    Public Sub IgnoreResumesLoadingAndASecondStartEndsItself()
        Dim program As Process = Harness.StartExe(Copy, "")
        Harness.Click("Ignore", 10, 8)
        Harness.Click("Choose a service", 5, 5)
        Dim second As Process = Harness.StartExe(Copy, "")
        Assert.IsTrue(second.WaitForExit(30000))
        ' A second start exits on its own with code 0 while the first instance keeps running.
        Assert.AreEqual(0, second.ExitCode)
        Assert.IsFalse(program.HasExited)
    End Sub
End Class
