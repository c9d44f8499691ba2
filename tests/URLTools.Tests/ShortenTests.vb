Imports System.Net
Imports System.Text.RegularExpressions

''' <summary>
''' Main's shortening, through the stand-in services, as a user does it: choose a service, type,
''' press ProcessButton.
''' </summary>
Public Class ShortenTests
    Inherits MainWindowTests

    <TearDown>
    Public Sub EndMaintenance()
        ' Removes the maintenance file that the ErrorWebBrowser test writes, so no later test gets
        ' a page instead of a result; File.Delete does nothing when the file is absent.
        File.Delete(Path.Combine(Harness.StubData, "maintenance"))
    End Sub

    ''' <summary>Fills Main's fields for this service and presses ProcessButton.</summary>
    Sub Process(ByVal service As Integer, ByVal text As String, Optional ByVal customAlias As String = Nothing,
                Optional ByVal userID As String = Nothing, Optional ByVal key As String = Nothing)
        ' One Invoke sets everything in order. The service goes first because choosing it resets
        ' the account and alias boxes (see ChoosingAServiceSetsTheAccountAndAliasFields), and each
        ' check box is ticked before its text boxes are filled.
        Program.UI(Sub()
                       Main.ComboBox1.SelectedIndex = service
                       Main.URL_box.Text = text
                       If customAlias IsNot Nothing Then
                           Main.CheckBox1.Checked = True
                           Main.CustomBox.Text = customAlias
                       End If
                       If userID IsNot Nothing Then
                           Main.CheckBox2.Checked = True
                           Main.ID_Box.Text = userID
                           Main.API_Box.Text = key
                       End If
                       ' Process does not wait for the outcome; tests that expect a refusal answer
                       ' the message box next with AnswerMessage.
                       Main.ProcessButton.PerformClick()
                   End Sub)
    End Sub

    Function Shorten(ByVal service As Integer, ByVal text As String, Optional ByVal customAlias As String = Nothing,
                     Optional ByVal userID As String = Nothing, Optional ByVal key As String = Nothing) As String
        Process(service, text, customAlias, userID, key)
        ' Reads Result_Box only after the status says Done, within WaitFor's 30 seconds, so
        ' Shorten suits successful runs only.
        Program.WaitFor(Function() Main.Status_Text.Text = "Done")
        Return Program.UI(Function() Main.Result_Box.Text)
    End Function

    ''' <summary>Where the short address leads, asked of the stand-in service.</summary>
    Function Target(ByVal shortAddress As String) As String
        ' The harness starts the stub server on the port taken from http_proxy.
        Dim request As HttpWebRequest = WebRequest.Create(shortAddress)
        ' AllowAutoRedirect off keeps the redirect response itself, so its Location header can be
        ' read instead of following it on to the long address.
        request.AllowAutoRedirect = False
        Using response As WebResponse = request.GetResponse()
            Return response.Headers("Location")
        End Using
    End Function

    <Test>
    Public Sub ShortensOneAddressWithEachKindOfAccount()
        Dim isgd As String = Shorten(0, "example.com/some/long/path")
        StringAssert.IsMatch("^http://is\.gd/\w{6}$", isgd)
        Assert.AreEqual("http://example.com/some/long/path", Target(isgd))
        StringAssert.IsMatch("^http://tr\.im/\w{6}$", Shorten(2, "example.com/trim"))
        ' bit.ly needs an account, so a user ID and API key are given; an https address must keep
        ' its scheme at the target.
        Dim bitly As String = Shorten(1, "https://example.com/bit", userID:="demo", key:="R_5f2c8e1a9b7d4c3e")
        StringAssert.IsMatch("^http://bit\.ly/\w{6}$", bitly)
        Assert.AreEqual("https://example.com/bit", Target(bitly))
        ' Passed by position: alias "mytrim", then user and password. The short address must use
        ' the alias exactly as typed.
        Assert.AreEqual("http://tr.im/mytrim", Shorten(2, "example.com/trim2", "mytrim", "demo", "trim-secret"))
    End Sub

    <Test>
    Public Sub ChoosingAServiceSetsTheAccountAndAliasFields()
        Program.UI(Sub()
                       ' Index 1 (bit.ly) requires an account: CheckBox2 ticked and locked, Label4
                       ' "API key:", API_link shown, the alias box disabled.
                       Main.ComboBox1.SelectedIndex = 1
                       Assert.AreEqual(New Object() {"Use my account (required)", True, False, "API key:", True, False, True},
                                       New Object() {Main.CheckBox2.Text, Main.CheckBox2.Checked, Main.CheckBox2.Enabled, Main.Label4.Text,
                                        Main.API_link.Visible, Main.CheckBox1.Enabled, Main.ID_Box.Enabled})
                       Assert.AreEqual("Your API key at the service", Main.ToolTip1.GetToolTip(Main.API_Box))
                       ' Index 2 (tr.im): the account is optional, Label4 becomes "Password:", the
                       ' link is hidden and an alias is allowed.
                       Main.ComboBox1.SelectedIndex = 2
                       Assert.AreEqual(New Object() {"Use my account (optional)", True, True, "Password:", False, True},
                                       New Object() {Main.CheckBox2.Text, Main.CheckBox2.Checked, Main.CheckBox2.Enabled, Main.Label4.Text,
                                        Main.API_link.Visible, Main.CheckBox1.Enabled})
                       Assert.AreEqual("Your password at the service", Main.ToolTip1.GetToolTip(Main.API_Box))
                       Main.CheckBox1.Checked = True
                       Assert.IsTrue(Main.CustomBox.Enabled)
                       ' Index 0 (is.gd) has no accounts: CheckBox2 unticked and locked, ID_Box
                       ' disabled, and an alias still allowed.
                       Main.ComboBox1.SelectedIndex = 0
                       Assert.AreEqual(New Object() {"Account not available", False, False, False, False, True},
                                       New Object() {Main.CheckBox2.Text, Main.CheckBox2.Checked, Main.CheckBox2.Enabled, Main.ID_Box.Enabled,
                                        Main.API_link.Visible, Main.CheckBox1.Enabled})
                       ' Going back to bit.ly must clear the alias tick set under tr.im and
                       ' disable CustomBox.
                       Main.ComboBox1.SelectedIndex = 1
                       Assert.AreEqual(New Object() {False, False}, New Object() {Main.CheckBox1.Checked, Main.CustomBox.Enabled})
                   End Sub)
    End Sub

    <Test>
    Public Sub MultiModeShortensEachLineNumbered()
        Program.UI(Sub()
                       ' SwitchMode turns on multi mode: a multiline URL_box, tips shown, "Shorten
                       ' all" on ProcessButton, and QR codes off.
                       Main.SwitchMode.PerformClick()
                       Assert.AreEqual(New Object() {True, True, vbNewLine & "Switch to one address", "Shorten all", False},
                                       New Object() {Main.URL_box.Multiline, Main.TipsText.Visible, Main.SwitchMode.Text, Main.ProcessButton.Text, Main.Button6.Enabled})
                       Assert.AreEqual("QR codes are off" & vbNewLine & "while many addresses are shortened.", Main.Label2.Text)
                       Assert.AreEqual("Shorten one address", Main.ToolTip1.GetToolTip(Main.SwitchMode))
                   End Sub)
        ' The empty line between the first two addresses must give no result, so three addresses
        ' give exactly three numbered lines.
        Dim results As String = Shorten(0, "example.com/one" & vbNewLine & vbNewLine & "https://example.com/two" & vbNewLine & "example.com/three")
        StringAssert.IsMatch("^1\. http://is\.gd/\w{6}\r\n2\. http://is\.gd/\w{6}\r\n3\. http://is\.gd/\w{6}$", results)
        Assert.AreEqual("https://example.com/two", Target(results.Split({vbNewLine}, StringSplitOptions.None)(1).Substring(3)))
        Program.UI(Sub()
                       ' Switching back restores single mode, the Shorten caption, QR codes and
                       ' Label2's hint.
                       Main.SwitchMode.PerformClick()
                       Assert.AreEqual(New Object() {False, False, "Shorten", True}, New Object() {Main.URL_box.Multiline, Main.TipsText.Visible, Main.ProcessButton.Text, Main.Button6.Enabled})
                       Assert.AreEqual("No result yet." & vbNewLine & "Shorten an address first.", Main.Label2.Text)
                   End Sub)
    End Sub

    <Test>
    Public Sub NumberingFollowsTheSettingAndIsForMultiModeOnly()
        ' CheckBox6 is the numbering option, and it is changed here without saving. Off, two lines
        ' come back bare; on again, one address in single mode still gets no number.
        Program.UI(Sub() Program.Forms.Settings.CheckBox6.Checked = False)
        Program.UI(Sub() Main.SwitchMode.PerformClick())
        StringAssert.IsMatch("^http://is\.gd/\w{6}\r\nhttp://is\.gd/\w{6}$", Shorten(0, "example.com/a" & vbNewLine & "example.com/b"))
        Program.UI(Sub()
                       Program.Forms.Settings.CheckBox6.Checked = True
                       Main.SwitchMode.PerformClick()
                   End Sub)
        StringAssert.IsMatch("^http://is\.gd/\w{6}$", Shorten(0, "example.com/c"))
    End Sub

    <Test>
    Public Sub StopCancelsBetweenAddresses()
        Program.UI(Sub()
                       Main.SwitchMode.PerformClick()
                       Main.ComboBox1.SelectedIndex = 0
                       ' 200 addresses keep the work running long enough to be stopped; the checks
                       ' run in the same Invoke right after the click.
                       Main.URL_box.Text = String.Join(vbNewLine, Enumerable.Range(1, 200).Select(Function(i) "example.com/" & i))
                       Main.ProcessButton.PerformClick()
                       Assert.AreEqual(New Object() {"Stop", "Stop after the current address", "Shortening..."},
                                       New Object() {Main.ProcessButton.Text, Main.ToolTip1.GetToolTip(Main.ProcessButton), Main.Status_Text.Text})
                   End Sub)
        ' Later, because switching mode while shortening shows a modal message box.
        Program.Later(Sub() Main.SwitchMode.PerformClick())
        StringAssert.Contains("Please wait until the addresses are shortened", Program.AnswerMessage(DialogResult.OK))
        ' ProcessButton now reads Stop. The expected outcome is status Stopped, an empty
        ' Result_Box, the "Shorten all" caption back, and multi mode kept.
        Program.UI(Sub() Main.ProcessButton.PerformClick())
        Program.WaitFor(Function() Not Main.Shortener.IsBusy)
        Program.UI(Sub()
                       Assert.AreEqual(New Object() {"Stopped", "", "Shorten all", True},
                                       New Object() {Main.Status_Text.Text, Main.Result_Box.Text, Main.ProcessButton.Text, Main.URL_box.Multiline})
                   End Sub)
    End Sub

    <Test>
    Public Sub RefusalsShowTheServicesMessage()
        ' A wrong bit.ly key: the box must give the service's own error code after "Details:".
        Process(1, "example.com/x", userID:="demo", key:="wrong")
        Assert.AreEqual("Error" & vbLf & "The service refused the address." & vbNewLine & vbNewLine & "Details: INVALID_APIKEY",
                        Program.AnswerMessage(DialogResult.OK))
        ' A fresh random alias, so data left in StubData by earlier runs can't already hold it.
        ' The first use succeeds, and the second use of the same alias must be refused.
        Dim taken As String = "taken" & Guid.NewGuid().ToString("N").Substring(0, 10)
        Shorten(0, "example.com/alias", taken)
        Process(0, "example.com/other", taken)
        StringAssert.EndsWith("Details: The shortened URL you picked already exists, please choose another.", Program.AnswerMessage(DialogResult.OK))
        Process(2, "example.com/y", userID:="demo", key:="wrong")
        StringAssert.EndsWith("Details: Invalid username or password.", Program.AnswerMessage(DialogResult.OK))
        ' After refusals, the button must read Shorten again, not Stop.
        Assert.AreEqual("Shorten", Program.UI(Function() Main.ProcessButton.Text))
    End Sub

    <Test>
    Public Sub AServiceThatAnswersAPageShowsItInErrorWebBrowser()
        ' This empty file in StubData makes the stub server answer with a page, which the program
        ' is expected to show in ErrorWebBrowser; the TearDown deletes it.
        File.WriteAllText(Path.Combine(Harness.StubData, "maintenance"), "")
        Process(0, "example.com/down")
        Program.WaitFor(Function() Program.Forms.ErrorWebBrowser.Visible)
        ' Mono has no engine behind WebBrowser, so the page itself can't be read back here.
        Program.UI(Sub() Assert.AreEqual(Main.Location, Program.Forms.ErrorWebBrowser.Location))
    End Sub

    ''' <summary>
    ''' Both checks below leave the worker idle: first an empty address, which keeps the status at
    ''' Ready, then an address while Splash's InternetAvailable is False.
    ''' </summary>
    <Test>
    Public Sub ProcessDoesNothingWithoutInternetOrAddress()
        Program.UI(Sub()
                       Main.ComboBox1.SelectedIndex = 0
                       Main.ProcessButton.PerformClick()
                       Assert.AreEqual(New Object() {False, "Ready"}, New Object() {Main.Shortener.IsBusy, Main.Status_Text.Text})
                       ' Clearing the flag Splash set at start makes the program act offline
                       ' without leaving the network.
                       Program.Forms.Splash.InternetAvailable = False
                       Main.URL_box.Text = "example.com"
                       Main.ProcessButton.PerformClick()
                       Assert.AreEqual(New Object() {False, "No internet connection", ""}, New Object() {Main.Shortener.IsBusy, Main.Status_Text.Text, Main.Result_Box.Text})
                   End Sub)
    End Sub
End Class
