''' <summary>
''' Settings' SaveAPIID: the user ID and API key are stored in My.Settings when Main closes and come
''' back at the next start. Each start is a process of its own, as a restart is.
''' </summary>
Public Class AccountTests
    <Test>
    Public Sub SavedAccountIsStoredOnClose()
        Dim program As Running = Running.StartToMain()
        program.OpenSettings()
        program.UI(Sub()
                       program.Forms.Settings.CheckBox1.Checked = True
                       program.Forms.Settings.Button1.PerformClick()
                   End Sub)
        program.WaitFor(Function() Not program.Forms.Settings.Visible)
        program.UI(Sub()
                       program.Forms.Main.ID_Box.Text = "demo"
                       program.Forms.Main.API_Box.Text = "R_5f2c8e1a9b7d4c3e"
                   End Sub)
        program.Close()
        StringAssert.Contains("<SURLT.SaveAPIID>True</SURLT.SaveAPIID>", File.ReadAllText(Path.Combine(Harness.Folder, "settings.xml")))
        URL_Tools.My.MySettings.Default.Reload()
        Assert.AreEqual(New Object() {"demo", "R_5f2c8e1a9b7d4c3e"}, New Object() {URL_Tools.My.MySettings.Default.UserID, URL_Tools.My.MySettings.Default.APIkey})
    End Sub

    <Test>
    Public Sub SavedAccountComesBackAtStart()
        URL_Tools.My.MySettings.Default.UserID = "saved"
        URL_Tools.My.MySettings.Default.APIkey = "R_saved"
        URL_Tools.My.MySettings.Default.Save()
        File.WriteAllText(Path.Combine(Harness.Folder, "settings.xml"), "<Settings><SURLT.SaveAPIID>True</SURLT.SaveAPIID>" &
                          "<SURLT.UseSplash>True</SURLT.UseSplash><SURLT.Language>English</SURLT.Language></Settings>")
        Dim program As Running = Running.StartToMain(keepSettings:=True)
        Assert.AreEqual(New Object() {"saved", "R_saved"}, program.UI(Function() New Object() {program.Forms.Main.ID_Box.Text, program.Forms.Main.API_Box.Text}))
        program.Close()
    End Sub
End Class
