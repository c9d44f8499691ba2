Imports System.Reflection

''' <summary>
''' Main's other jobs: copy, QR code, Settings and About over Main, the saved account, April Fool.
''' </summary>
Public Class MainTests
    Inherits MainWindowTests

    <Test>
    Public Sub CopyPutsTheResultOnTheClipboard()
        ' Clipboard needs the STA thread that owns the forms, so setting the result, clicking Copy
        ' and reading the clipboard all happen inside one Invoke on the UI thread.
        Program.UI(Sub()
                       Main.Result_Box.Text = "http://is.gd/copied"
                       Main.Copy_Button.PerformClick()
                       Assert.AreEqual("http://is.gd/copied", Clipboard.GetText())
                       Assert.AreEqual("Copied to the clipboard", Main.Status_Text.Text)
                   End Sub)
    End Sub

    <Test>
    Public Sub QRCodeIsMadeFromTheResultAndSavedAsPng()
        Program.UI(Sub()
                       Main.Button6.PerformClick()
                       ' With Result_Box still empty, Button6 is expected to show Label2's hint
                       ' instead of a code: no image, and Button7 (the save button, as the dialog
                       ' below shows) disabled. One array compare reports all four values in a
                       ' single failure.
                       Assert.AreEqual(New Object() {"No result yet." & vbNewLine & "Shorten an address first.", True, Nothing, False},
                                       New Object() {Main.Label2.Text, Main.Label2.Visible, Main.PictureBox1.Image, Main.Button7.Enabled})
                       ' Once there is a result, the same click must hide the hint, enable saving
                       ' and draw a code. A width over 20 pixels only checks that a real image was
                       ' made.
                       Main.Result_Box.Text = "http://is.gd/qrcode"
                       Main.Button6.PerformClick()
                       Assert.AreEqual(New Object() {False, True}, New Object() {Main.Label2.Visible, Main.Button7.Enabled})
                       Assert.Greater(Main.PictureBox1.Image.Width, 20)
                   End Sub)
        Dim saved As String = Path.Combine(Path.GetTempPath(), "urltools-qr.png")
        ' Deleted first so that the File.Exists wait below can only pass on a file written by this
        ' run.
        File.Delete(saved)
        ' Later, not UI: the save dialog is modal, so Invoke would block this thread until it
        ' closed, and the wait below could never see it open.
        Program.Later(Sub() Main.Button7.PerformClick())
        Program.WaitFor(Function() Application.OpenForms.Cast(Of Form).Any(Function(f) f.Text = "Save the QR code" AndAlso f.Visible))
        Program.UI(Sub()
                       Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
                       Assert.AreEqual("PNG image (*.png)|*.png", Main.SaveFileDialog1.Filter)
                       ' The dialog's private file-name box and Save button are reached by
                       ' reflection and used as a user would type a name and click, since the
                       ' dialog has no public way to be answered.
                       CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(Main.SaveFileDialog1), ComboBox).Text = saved
                       CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(Main.SaveFileDialog1), Button).PerformClick()
                   End Sub)
        Program.WaitFor(Function() File.Exists(saved))
        ' Checks that the bytes really are PNG, not just a .png name, and that the saved picture
        ' has the size of the one shown in PictureBox1.
        Using image As New Drawing.Bitmap(saved)
            Assert.AreEqual(Drawing.Imaging.ImageFormat.Png, image.RawFormat)
            Assert.AreEqual(Program.UI(Function() Main.PictureBox1.Image.Size), image.Size)
        End Using
    End Sub

    <Test>
    Public Sub SettingsOpenOverMainAndSaveOnClose()
        ' OpenSettings presses Main's button with Later, because Settings opens as a dialog, and
        ' returns only once it is visible.
        Program.OpenSettings()
        Program.UI(Sub()
                       ' Settings must be owned by Main. Unchecking CheckBox6 and pressing Button1
                       ' is then expected to write UseNumbering False into settings.xml.
                       Assert.AreSame(Main, Program.Forms.Settings.Owner)
                       Program.Forms.Settings.CheckBox6.Checked = False
                       Program.Forms.Settings.Button1.PerformClick()
                   End Sub)
        ' settings.xml is read only after the window has gone, so the save on close has already
        ' happened.
        Program.WaitFor(Function() Not Program.Forms.Settings.Visible)
        StringAssert.Contains("<SURLT.UseNumbering>False</SURLT.UseNumbering>", File.ReadAllText(Path.Combine(Harness.Folder, "settings.xml")))
    End Sub

    <Test>
    Public Sub AboutFadesInOverMainAndItsCloseFadesItOut()
        ' Later, because About opens modally; the wait then holds until the fade-in reaches full
        ' opacity, so the checks never see a half-faded window.
        Program.Later(Sub() Main.Button4.PerformClick())
        Program.WaitFor(Function() Program.Forms.Splash.Visible AndAlso Program.Forms.Splash.Opacity = 1)
        Program.UI(Sub()
                       Dim about As URL_Tools.Splash = Program.Forms.Splash
                       ' About is the Splash form reused: expected are the About title, TextBox1
                       ' and Drag shown, the progress bar hidden, and Main as owner.
                       Assert.AreEqual(New Object() {"About Quanotro URL Tools", True, True, False, Main},
                                       New Object() {about.Text, about.TextBox1.Visible, about.Drag.Visible, about.ProgressBar1.Visible, about.Owner})
                       about.Button1.PerformClick()
                   End Sub)
        Program.WaitFor(Function() Not Program.Forms.Splash.Visible)
        ' After About fades out, Main must still be shown.
        Assert.IsTrue(Program.UI(Function() Main.Visible))
    End Sub

    <Test>
    Public Sub AprilFoolBlocksShorteningThenRestoresTheWindows()
        Program.UI(Sub()
                       ' What Splash's fade-in does on 1 April, with the joke shortened to a second.
                       For Each window As Form In New Form() {Program.Forms.Splash, Main, Program.Forms.Settings}
                           window.BackColor = Drawing.Color.Red
                           window.RightToLeft = RightToLeft.Yes
                       Next
                       ' The timer is left running while ProcessButton is pressed, so the first
                       ' box below comes from the block and the second from the timer's restore.
                       Main.AprilMopTimer.Interval = 1000
                       Main.AprilMopTimer.Enabled = True
                       Main.ComboBox1.SelectedIndex = 0
                       Main.URL_box.Text = "example.com"
                   End Sub)
        ' Later, because the press shows a message box whose modal loop would keep Invoke from
        ' returning.
        Program.Later(Sub() Main.ProcessButton.PerformClick())
        Assert.AreEqual("April Fool" & vbLf & "Shortening is switched off today. Try again in a moment.", Program.AnswerMessage(DialogResult.OK))
        ' The refusal must leave the Shortener worker idle: nothing was sent.
        Assert.IsFalse(Program.UI(Function() Main.Shortener.IsBusy))
        Assert.AreEqual("April Fool" & vbLf & "April Fool! Everything is back to normal.", Program.AnswerMessage(DialogResult.OK))
        ' Waits for the restore to reach Settings before checking all three windows' colour (255,
        ' 180, 0), direction and the stopped timer.
        Program.WaitFor(Function() Program.Forms.Settings.RightToLeft = RightToLeft.No)
        Program.UI(Sub()
                       For Each window As Form In New Form() {Program.Forms.Splash, Main, Program.Forms.Settings}
                           Assert.AreEqual(New Object() {Drawing.Color.FromArgb(255, 180, 0), RightToLeft.No}, New Object() {window.BackColor, window.RightToLeft})
                       Next
                       Assert.IsFalse(Main.AprilMopTimer.Enabled)
                   End Sub)
    End Sub
End Class
