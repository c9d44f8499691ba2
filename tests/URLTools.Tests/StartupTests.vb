Imports System.Xml

Public Class StartupTests
    <Test>
    Public Sub FirstStartWritesDefaultSettingsAndHandsOverToMain()
        ' StartToMain deletes settings.xml first, so the file read here is the default one written
        ' at this start. Every child element is compared, in order.
        Dim program As Running = Running.StartToMain()
        Dim settings As New XmlDocument()
        settings.Load(Path.Combine(Harness.Folder, "settings.xml"))
        Dim values As String = String.Join(",", settings.DocumentElement.ChildNodes.Cast(Of XmlNode).Select(Function(n) n.Name & "=" & n.InnerText))
        Assert.AreEqual("AppName=Quanotro URL Tools,ShortAppName=SURLT,SURLT.SaveAPIID=False,SURLT.AutoCheckUpdate=True," &
                        "SURLT.HideAPIkey=True,SURLT.UseSplash=True,SURLT.AlwaysOnTop=True,SURLT.UseNumbering=True," &
                        "SURLT.Language=English,SURLT.Private.IsPortable=False", values)
        Dim main As URL_Tools.Main = program.Forms.Main
        program.UI(Sub()
                       Assert.AreEqual("Service:", main.Label1.Text)
                       Assert.AreEqual("Choose a service", main.ComboBox1.Text)
                       ' This item order fixes the service indices that ShortenTests passes to
                       ' ComboBox1.
                       Assert.AreEqual({"is.gd", "bit.ly", "tr.im"}, main.ComboBox1.Items.Cast(Of String).ToArray())
                       Assert.AreEqual("About Quanotro URL Tools", program.Forms.Splash.Text)
                       Assert.AreEqual({"English"}, program.Forms.Settings.LanguageList.Items.Cast(Of String).ToArray())
                       ' No service is chosen yet, so ProcessButton is expected to be disabled.
                       Assert.IsFalse(main.ProcessButton.Enabled)
                   End Sub)
        program.Close()
    End Sub

    <Test>
    Public Sub ASavedLanguageLoadsAtTheNextStartAndIsSavedAgain()
        Dim languages As String = Path.Combine(Harness.Folder, "Languages")
        ' A Testing language is made from English.xml with one label changed, so "Dienst:" on Main
        ' proves the file was loaded. English's services file is copied under the new name
        ' alongside it.
        File.WriteAllText(Path.Combine(languages, "Testing.xml"), File.ReadAllText(Path.Combine(languages, "English.xml")).Replace(">Service:<", ">Dienst:<"))
        File.Copy(Path.Combine(languages, "services/English.SURLT"), Path.Combine(languages, "services/Testing.SURLT"), True)
        File.WriteAllText(Path.Combine(Harness.Folder, "settings.xml"), "<Settings><SURLT.UseSplash>True</SURLT.UseSplash><SURLT.Language>Testing</SURLT.Language></Settings>")
        Try
            ' keepSettings stops Start from deleting the hand-written settings.xml, which names
            ' only the splash option and the language.
            Dim program As Running = Running.StartToMain(keepSettings:=True)
            Dim settings As URL_Tools.Settings = program.Forms.Settings
            Assert.AreEqual(New Object() {"Dienst:", New String() {"English", "Testing"}, "Testing"},
                            program.UI(Function() New Object() {program.Forms.Main.Label1.Text, settings.LanguageList.Items.Cast(Of String).OrderBy(Function(name) name).ToArray(), settings.LanguageList.SelectedItem}))
            program.OpenSettings()
            ' Button1 closes Settings with saving; after the program ends, the file must still
            ' name Testing.
            program.UI(Sub() settings.Button1.PerformClick())
            program.Close()
            StringAssert.Contains("<SURLT.Language>Testing</SURLT.Language>", File.ReadAllText(Path.Combine(Harness.Folder, "settings.xml")))
        Finally
            ' The extra language is removed even on failure, so later starts list only English, as
            ' FirstStartWritesDefaultSettingsAndHandsOverToMain expects.
            File.Delete(Path.Combine(languages, "Testing.xml"))
            File.Delete(Path.Combine(languages, "services/Testing.SURLT"))
        End Try
    End Sub

    <Test>
    Public Sub ShutdownWipesTheTempFolder()
        ' The program's folder under local application data; it must hold Languages.txt while the
        ' program runs and be gone once it has closed.
        Dim temp As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Temp/Quanotro/URL Tools")
        Dim program As Running = Running.StartToMain()
        Assert.IsTrue(File.Exists(Path.Combine(temp, "Languages.txt")))
        program.Close()
        Assert.IsFalse(Directory.Exists(temp))
    End Sub
End Class
