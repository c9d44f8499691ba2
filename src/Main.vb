Imports System.Net
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports QRCoder

''' <summary>
''' Main window: shortens one address or many through the chosen service, then copies, shares or
''' QR-codes the result. Its texts are filled by Splash at stage 0.
''' </summary>
Public Class Main
    ''' <summary>
    ''' Each UseAccount text labels CheckBox2 for one ServiceAccount value: Unavailable for 0,
    ''' Optional for 1 and Required for 2. APIkey or Password becomes the text of Label4, depending
    ''' on ServiceUsesPassword.
    ''' </summary>
    Public UseAccountUnavailable, UseAccountOptional, UseAccountRequired, APIkey, Password As String
    ''' <summary>
    ''' ProcessURL and ProcessURLs are the idle button texts, picked by URL_box.Multiline.
    ''' StopButton and TStopButton are shown while Shortener runs, and TProcessURL puts the tooltip
    ''' back afterwards.
    ''' </summary>
    Public ProcessURL, ProcessURLs, StopButton, TStopButton, TProcessURL As String
    ''' <summary>
    ''' StatusNoInet appears instead of starting when Splash.InternetAvailable is False.
    ''' StatusCopied follows a clipboard copy.
    ''' </summary>
    Public StatusComplete, StatusCancel, StatusProcessing, StatusCopied, StatusNoInet As String
    ''' <summary>
    ''' AprilFoolDisabled answers the process button while AprilMopTimer is enabled. AprilFoolEnd is
    ''' shown at the timer's tick.
    ''' </summary>
    Public AprilFoolDisabled, AprilFoolEnd, AprilFoolTitle As String
    Public SingletoMulti, MultitoSingle, SwitchtoMulti, SwitchtoSingle As String
    ''' <summary>
    ''' ResultBoxEmpty and MultiURLenabled are Label2's placeholder texts over the QR picture. The
    ''' SaveQR texts configure SaveFileDialog1.
    ''' </summary>
    Public ResultBoxEmpty, MultiURLenabled, SaveQR_filter, SaveQR_title As String
    ''' <summary>
    ''' UnknownException2 introduces a service's own refusal and UnknownException1 any other
    ''' failure. Details precedes the exception message in both.
    ''' </summary>
    Public ErrorTitle, Details, UnknownException1, UnknownException2, ErrorQR, APIkeyBox, PassBox As String

    ' The services in the order of Languages\services\*.SURLT: is.gd, bit.ly, tr.im. Account use is
    ' 0 unavailable, 1 optional, 2 required.
    Dim ServiceAccount() As Integer = {0, 2, 1}
    ''' <summary>
    ''' These arrays and ServiceAccount are all indexed by ComboBox1.SelectedIndex, so they must
    ''' keep the same length and order as the combo box. True here sends the key box as tr.im's
    ''' password rather than an API key.
    ''' </summary>
    Dim ServiceUsesPassword() As Boolean = {False, False, True}
    ''' <summary>
    ''' False disables and clears CheckBox1, because bit.ly's query in Shorten has no alias
    ''' parameter.
    ''' </summary>
    Dim ServiceTakesAlias() As Boolean = {True, False, True}
    ''' <summary>
    ''' Opened by Service_Site_URL for the selected service.
    ''' </summary>
    Dim ServiceSite() As String = {"http://is.gd", "http://bitly.com", "http://tr.im"}
    ''' <summary>
    ''' Nothing hides API_link, so API_link_LinkClicked only runs for a service that has a key page.
    ''' </summary>
    Dim ServiceKeyPage() As String = {Nothing, "http://bitly.com/a/your_api_key", Nothing}
    ''' <summary>
    ''' The answer of a service that sent a web page instead of data, shown in ErrorWebBrowser.
    ''' </summary>
    Dim ErrorPage As String

    ''' <summary>
    ''' The service's own refusal, with its message.
    ''' </summary>
    Private Class ServiceRefusedException
        Inherits Exception
        ''' <summary>
        ''' The message is the service's text, which RunWorkerCompleted shows after Details.
        ''' </summary>
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ComboBox2 holds the prefix that ProcessButton_Click adds to lines without "://".
        ' Selecting its first entry here means it is never empty at the first run.
        ComboBox2.SelectedIndex = 0
        ' Settings.CheckBox1 is the SaveAPIID switch. The stored account is only restored when it
        ' is on.
        If Settings.CheckBox1.Checked = True Then
            ID_Box.Text = My.Settings.UserID
            API_Box.Text = My.Settings.APIkey
        End If
    End Sub

    ''' <summary>
    ''' Saves the account when SaveAPIID is on, then ends the program: Splash stays open hidden
    ''' as the About window, so the application would not end by itself.
    ''' </summary>
    Private Sub Main_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The switch is read at closing time, so turning it off before closing leaves the
        ' previously stored account untouched.
        If Settings.CheckBox1.Checked = True Then
            My.Settings.UserID = ID_Box.Text
            My.Settings.APIkey = API_Box.Text
            My.Settings.Save()
        End If
        Application.Exit()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Closing raises FormClosed, which saves the account and calls Application.Exit.
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Settings.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Reopens Splash, which became the About window at the hand-off; it fades in over Main.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Splash.FadeIn.Enabled = True
        Splash.Show(Me)
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' SelectedIndex is -1 when nothing is chosen. The controls are disabled and the method
        ' exits before any array is indexed with -1.
        Dim service As Integer = ComboBox1.SelectedIndex
        ProcessButton.Enabled = service >= 0
        Service_Site_URL.Enabled = service >= 0
        If service < 0 Then Exit Sub
        ' Only an optional service lets the user toggle the account. For bit.ly (index 1, value
        ' 2), the box is forced checked and locked, and its CheckedChanged handler enables ID_Box
        ' and API_Box. For is.gd (value 0), it is forced clear, which disables them.
        CheckBox2.Enabled = ServiceAccount(service) = 1
        If ServiceAccount(service) = 0 Then
            CheckBox2.Text = UseAccountUnavailable
            CheckBox2.Checked = False
        ElseIf ServiceAccount(service) = 1 Then
            CheckBox2.Text = UseAccountOptional
        Else
            CheckBox2.Text = UseAccountRequired
            CheckBox2.Checked = True
        End If
        Label4.Text = If(ServiceUsesPassword(service), Password, APIkey)
        ToolTip1.SetToolTip(API_Box, If(ServiceUsesPassword(service), PassBox, APIkeyBox))
        API_link.Visible = ServiceKeyPage(service) IsNot Nothing
        CheckBox1.Enabled = ServiceTakesAlias(service)
        ' Clearing CheckBox1 disables CustomBox through its handler, and ProcessButton_Click then
        ' passes "" as the alias.
        If CheckBox1.Enabled = False Then CheckBox1.Checked = False
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        CustomBox.Enabled = CheckBox1.Checked
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ID_Box.Enabled = CheckBox2.Checked
        API_Box.Enabled = CheckBox2.Checked
    End Sub

    ''' <summary>
    ''' Starts shortening, or stops it between two addresses while it runs.
    ''' </summary>
    Private Sub ProcessButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProcessButton.Click
        ' The order of checks matters. The April joke blocks everything, and a running worker
        ' turns the button into a stop button before input is looked at. CancelAsync only sets
        ' CancellationPending, so a request already in progress still finishes.
        If AprilMopTimer.Enabled = True Then
            MsgBox(AprilFoolDisabled, MsgBoxStyle.Exclamation, AprilFoolTitle)
        ElseIf Shortener.IsBusy = True Then
            Shortener.CancelAsync()
        ElseIf Splash.InternetAvailable = False Then
            Status_Text.Text = StatusNoInet
        ElseIf URL_box.Text.Trim <> "" Then
            Dim addresses As New List(Of String)
            For Each line As String In URL_box.Lines
                If line.Trim <> "" Then
                    addresses.Add(If(line.Contains("://"), line.Trim, ComboBox2.Text & line.Trim))
                End If
            Next
            ' This busy look is undone in Shortener_RunWorkerCompleted whatever the outcome.
            ProcessButton.Text = StopButton
            ProcessButton.Image = My.Resources.Resources.loading
            ToolTip1.SetToolTip(ProcessButton, TStopButton)
            Status_Text.Text = StatusProcessing
            ' Everything the worker needs is read here, on the UI thread.
            Shortener.RunWorkerAsync(New Object() {ComboBox1.SelectedIndex, addresses,
                                                   If(CheckBox1.Checked, CustomBox.Text, ""),
                                                   If(CheckBox2.Checked, ID_Box.Text, ""),
                                                   If(CheckBox2.Checked, API_Box.Text, ""),
                                                   URL_box.Multiline And Settings.CheckBox6.Checked})
        End If
    End Sub

    Private Sub Shortener_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Shortener.DoWork
        ' e.Argument is the array built in ProcessButton_Click: 0 service index, 1 addresses, 2
        ' alias or "", 3 user ID or "", 4 key or "", and 5 whether to number results. It is
        ' indexed late-bound.
        Dim service As Integer = e.Argument(0)
        Dim addresses As List(Of String) = e.Argument(1)
        Dim results As New List(Of String)
        For Each address As String In addresses
            ' Cancellation is checked before each address. On cancel, results gathered so far are
            ' dropped and no e.Result is set.
            If Shortener.CancellationPending = True Then
                e.Cancel = True
                Exit Sub
            End If
            ' The same alias goes with every address. An exception from Shorten ends the loop and
            ' reaches RunWorkerCompleted as e.Error, discarding earlier results. With numbering
            ' on, the third result is prefixed "3. ".
            results.Add(If(e.Argument(5), (results.Count + 1) & ". ", "") &
                        Shorten(service, address, e.Argument(2), e.Argument(3), e.Argument(4)))
        Next
        ' For example, two numbered results become "1. " plus the first short address, a newline,
        ' then "2. " plus the second.
        e.Result = String.Join(vbNewLine, results)
    End Sub

    ''' <summary>
    ''' Asks the service for the short form of one address. Every service answers JSON; a refusal
    ''' throws ServiceRefusedException with its message, and an answer that is not JSON keeps the
    ''' page in ErrorPage and throws JsonReaderException.
    ''' </summary>
    Private Function Shorten(ByVal service As Integer, ByVal address As String, ByVal customAlias As String,
                             ByVal userID As String, ByVal key As String) As String
        Dim query As String
        ' Every value is escaped with EscapeDataString. bit.ly always sends login and apiKey,
        ' since its required account keeps CheckBox2 checked. tr.im adds username and password
        ' only when a user ID was given.
        If service = 0 Then
            query = "http://is.gd/create.php?format=json&url=" & Uri.EscapeDataString(address) &
                If(customAlias = "", "", "&shorturl=" & Uri.EscapeDataString(customAlias))
        ElseIf service = 1 Then
            query = "http://api.bitly.com/v3/shorten?login=" & Uri.EscapeDataString(userID) & "&apiKey=" &
                Uri.EscapeDataString(key) & "&longUrl=" & Uri.EscapeDataString(address) & "&format=json"
        Else
            query = "http://api.tr.im/v1/trim_url.json?url=" & Uri.EscapeDataString(address) &
                If(customAlias = "", "", "&custom=" & Uri.EscapeDataString(customAlias)) &
                If(userID = "", "", "&username=" & Uri.EscapeDataString(userID) & "&password=" & Uri.EscapeDataString(key))
        End If
        Dim answer As String
        Try
            ' An HTTP error that carries a response, such as a 503, still has its body read and
            ' parsed below. A WebException without a response, such as a timeout, propagates to
            ' RunWorkerCompleted.
            answer = New WebClient().DownloadString(query)
        Catch ex As WebException When ex.Response IsNot Nothing
            answer = New IO.StreamReader(ex.Response.GetResponseStream()).ReadToEnd()
        End Try
        Dim json As JObject
        Try
            ' ErrorPage is written here on the worker thread and read on the UI thread only after
            ' the worker has completed.
            json = JObject.Parse(answer)
        Catch ex As JsonReaderException
            ErrorPage = answer
            Throw
        End Try
        ' Each service signals refusal differently: is.gd with an errorcode key, bit.ly with a
        ' status_code other than 200, and tr.im with a status.result other than "OK". The returned
        ' JToken converts to String implicitly.
        If service = 0 Then
            If json("errorcode") IsNot Nothing Then Throw New ServiceRefusedException(json("errormessage"))
            Return json("shorturl")
        ElseIf service = 1 Then
            If CInt(json("status_code")) <> 200 Then Throw New ServiceRefusedException(json("status_txt"))
            Return json("data")("url")
        Else
            If CStr(json("status")("result")) <> "OK" Then Throw New ServiceRefusedException(json("status")("message"))
            Return json("url")
        End If
    End Function

    Private Sub Shortener_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Shortener.RunWorkerCompleted
        ' The button text follows URL_box.Multiline. SwitchMode refuses to toggle while the worker
        ' is busy, so the mode cannot have changed since the start.
        ProcessButton.Text = If(URL_box.Multiline, ProcessURLs, ProcessURL)
        ProcessButton.Image = Nothing
        ToolTip1.SetToolTip(ProcessButton, TProcessURL)
        Status_Text.Text = ""
        ' Cancelled and Error are tested before e.Result is read, because
        ' RunWorkerCompletedEventArgs.Result throws in either of those cases.
        If e.Cancelled = True Then
            Status_Text.Text = StatusCancel
        ElseIf e.Error Is Nothing Then
            Result_Box.Text = e.Result
            Status_Text.Text = StatusComplete
        ElseIf TypeOf e.Error Is WebException AndAlso CType(e.Error, WebException).Status = WebExceptionStatus.Timeout Then
            MsgBox(Splash.TTimeoutException, MsgBoxStyle.Critical, ErrorTitle)
        ElseIf TypeOf e.Error Is ServiceRefusedException Then
            MsgBox(UnknownException2 + vbNewLine + vbNewLine + Details + e.Error.Message, MsgBoxStyle.Critical, ErrorTitle)
        ElseIf TypeOf e.Error Is JsonReaderException Then
            ErrorWebBrowser.WebBrowser1.DocumentText = ErrorPage
            ErrorWebBrowser.Show(Me)
        Else
            MsgBox(UnknownException1 + vbNewLine + vbNewLine + Details + e.Error.Message, MsgBoxStyle.Critical, ErrorTitle)
        End If
    End Sub

    ''' <summary>
    ''' Toggles multi mode: one address a line in a taller box, and no QR code.
    ''' </summary>
    Private Sub SwitchMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SwitchMode.Click
        ' Switching is refused while Shortener runs, since RunWorkerCompleted relies on Multiline
        ' being unchanged.
        If Shortener.IsBusy = True Then
            MsgBox(Splash.AsyncBusy, MsgBoxStyle.Exclamation, Splash.Warning)
            Exit Sub
        End If
        ' Entering multi mode clears the QR picture and disables QR making (Button6). Saving
        ' (Button7) stays disabled in both directions until a new code is made.
        Dim multi As Boolean = Not URL_box.Multiline
        URL_box.Multiline = multi
        URL_box.Height = If(multi, 40, 20)
        TipsText.Visible = multi
        SwitchMode.Text = vbNewLine + If(multi, MultitoSingle, SingletoMulti)
        ToolTip1.SetToolTip(SwitchMode, If(multi, SwitchtoSingle, SwitchtoMulti))
        ProcessButton.Text = If(multi, ProcessURLs, ProcessURL)
        Label2.Text = If(multi, MultiURLenabled, ResultBoxEmpty)
        Label2.Visible = True
        PictureBox1.Image = Nothing
        Button6.Enabled = Not multi
        Button7.Enabled = False
    End Sub

    Private Sub Copy_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Copy_Button.Click
        ' An empty result copies nothing and leaves the status unchanged.
        If Result_Box.Text <> "" Then
            My.Computer.Clipboard.SetText(Result_Box.Text)
            Status_Text.Text = StatusCopied
        End If
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If Result_Box.Text = "" Then
            Label2.Text = ResultBoxEmpty
            Exit Sub
        End If
        Try
            ' Error correction level Q, at 4 pixels per module. Button7 is enabled only after
            ' generation succeeds, so PictureBox1.Image is set whenever it is clicked.
            Using generator As New QRCodeGenerator()
                PictureBox1.Image = New QRCode(generator.CreateQrCode(Result_Box.Text, QRCodeGenerator.ECCLevel.Q)).GetGraphic(4)
            End Using
            Label2.Visible = False
            Button7.Enabled = True
        Catch ex As Exception
            MsgBox(ErrorQR + vbNewLine + vbNewLine + Details + ex.Message, MsgBoxStyle.Critical, ErrorTitle)
        End Try
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        SaveFileDialog1.Filter = SaveQR_filter
        SaveFileDialog1.Title = SaveQR_title
        If SaveFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            ' The file is always written as PNG, whatever extension the user typed.
            PictureBox1.Image.Save(SaveFileDialog1.FileName, Imaging.ImageFormat.Png)
        End If
    End Sub

    ''' <summary>
    ''' The share buttons' Tag names their images: fb_share, fb_share_click, and *_hover where
    ''' that image exists.
    ''' </summary>
    Private Sub ShareImage(ByVal box As PictureBox, ByVal state As String)
        ' If the state image does not exist, the lookup returns Nothing and the two-argument If
        ' falls back to the base image. For example, Tag "fb" with "_hover" gives fb_share_hover,
        ' or fb_share when that image is absent.
        box.Image = If(My.Resources.ResourceManager.GetObject(box.Tag & "_share" & state),
                       My.Resources.ResourceManager.GetObject(box.Tag & "_share"))
    End Sub

    Private Sub Share_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ShareFB.MouseDown, ShareTW.MouseDown, ShareGP.MouseDown, ShareEM.MouseDown
        ShareImage(sender, "_click")
    End Sub

    ''' <summary>
    ''' MouseUp shares this handler, so releasing the mouse returns from the click image to the
    ''' hover image.
    ''' </summary>
    Private Sub Share_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShareFB.MouseEnter, ShareTW.MouseEnter, ShareGP.MouseEnter, ShareEM.MouseEnter, ShareFB.MouseUp, ShareTW.MouseUp, ShareGP.MouseUp, ShareEM.MouseUp
        ShareImage(sender, "_hover")
    End Sub

    Private Sub Share_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShareFB.MouseLeave, ShareTW.MouseLeave, ShareGP.MouseLeave, ShareEM.MouseLeave
        ShareImage(sender, "")
    End Sub

    ''' <summary>
    ''' The share and service links open only while Splash.InternetAvailable is True, as Splash's
    ''' links do.
    ''' </summary>
    Private Sub Share_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShareFB.Click, ShareTW.Click, ShareGP.Click, ShareEM.Click
        If Splash.InternetAvailable = True Then
            ' The whole result box is escaped. In multi mode, that includes the numbering and the
            ' line breaks.
            Dim result As String = Uri.EscapeDataString(Result_Box.Text)
            If sender Is ShareFB Then
                System.Diagnostics.Process.Start("http://www.facebook.com/sharer.php?u=" & result)
            ElseIf sender Is ShareTW Then
                System.Diagnostics.Process.Start("http://twitter.com/home?status=" & result)
            ElseIf sender Is ShareGP Then
                System.Diagnostics.Process.Start("https://plus.google.com/share?url=" & result)
            Else
                System.Diagnostics.Process.Start("mailto:?body=" & result)
            End If
        End If
    End Sub

    Private Sub API_link_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles API_link.LinkClicked
        If Splash.InternetAvailable = True Then
            ' API_link is only visible when ServiceKeyPage has a page for the selected index, so
            ' this never opens Nothing.
            System.Diagnostics.Process.Start(ServiceKeyPage(ComboBox1.SelectedIndex))
        End If
    End Sub

    Private Sub Service_Site_URL_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Service_Site_URL.LinkClicked
        If Splash.InternetAvailable = True Then
            ' Service_Site_URL is only enabled while SelectedIndex is 0 or above.
            System.Diagnostics.Process.Start(ServiceSite(ComboBox1.SelectedIndex))
        End If
    End Sub

    ''' <summary>
    ''' Started by Splash on 1 April: the joke ends after one tick and the colours come back.
    ''' </summary>
    Private Sub AprilMopTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AprilMopTimer.Tick
        ' Disabling the timer first makes this run once, and it also unlocks ProcessButton_Click,
        ' which tests Enabled. Splash, Main and Settings all get back the orange background (255,
        ' 180, 0) and left-to-right layout.
        AprilMopTimer.Enabled = False
        MsgBox(AprilFoolEnd, MsgBoxStyle.Information, AprilFoolTitle)
        For Each window As Form In New Form() {Splash, Me, Settings}
            window.BackColor = Color.FromArgb(255, 180, 0)
            window.RightToLeft = Windows.Forms.RightToLeft.No
        Next
    End Sub
End Class
