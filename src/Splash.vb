' Runs the startup sequence as a staged state machine, then turns the same form into an About box.
' Splash_Load makes sure settings.xml exists and starts either the fade-in or the Progress timer.
' Each Progress tick runs one stage, chosen by ProgressBar1.Value, and sets the value of the next
' stage. Stages that wait on background work (the TestInet ping and the CekVersi version check)
' stop the timer, and their completion handlers or the update-prompt animations start it again.
' Loaded text goes into the Main and Settings forms and into this form's string fields, and
' several stages reload the one shared XmlDocument. At stage 100 Main is shown and the splash is
' hidden and rebuilt as the About box; a fade-out hides it while Main is visible and exits the
' application otherwise.
Imports System.Xml
Imports System.ComponentModel
Imports System.Net

Public Class Splash
    Dim IsDragMode As Boolean = False
    ''' <summary>
    ''' CursorY and CursorX hold the cursor's offset from the form's top-left corner at mouse down.
    ''' Keeping that offset while dragging stops the form from jumping so that its corner sits under
    ''' the cursor.
    ''' </summary>
    Dim CursorY As Integer = 0
    Dim CursorX As Integer = 0
    Dim UseSplashScreen As Boolean = False
    ''' <summary>
    ''' Holds the text of SURLT.Private.IsPortable, read at stage 50. FadeOut_Tick uses it to choose
    ''' between opening a web page and launching the updater. It stays Nothing when stage 50 is
    ''' skipped.
    ''' </summary>
    Public IsPortable As String = Nothing
    ''' <summary>
    ''' One document reused by the stages. It holds settings.xml, then the language file from stage
    ''' 0 on, and settings.xml again at stages 50 and 70. Splash_Load clears its resolver before any
    ''' load.
    ''' </summary>
    Dim doc As New XmlDocument
    ''' <summary>
    ''' Starts True and is set False by the -noinet argument, a failed ping, or Ignore on the
    ''' no-internet prompt. While it is False, stage 40 skips the ping and the link handlers open
    ''' nothing.
    ''' </summary>
    Public InternetAvailable As Boolean = True
    Dim openlink As String = Nothing
    ''' <summary>
    ''' Copied from Label3 at stage 15, so that CekVersi can compare it with the server's text after
    ''' stage 50 starts it.
    ''' </summary>
    Dim currentversion As String = Nothing
    ''' <summary>
    ''' Written by CekVersi_DoWork and read by CekVersi_RunWorkerCompleted, which runs only after
    ''' the worker has ended.
    ''' </summary>
    Dim newversion As Boolean = False
    ''' <summary>
    ''' Held as fields so that the Finally block in CekVersi_DoWork can close whatever response was
    ''' obtained.
    ''' </summary>
    Dim request As HttpWebRequest = Nothing
    Dim response As HttpWebResponse = Nothing
    Dim responseStream As System.IO.StreamReader = Nothing
    ''' <summary>
    ''' Set by the update link. FadeOut_Tick reads it once opacity reaches 0 to decide whether to
    ''' start the updater before exiting.
    ''' </summary>
    Dim UpdateMode As Boolean = False
    ''' <summary>
    ''' The language name from SURLT.Language. Stage 80 uses it to pick the services file, and it
    ''' stays Nothing if settings.xml has no such element.
    ''' </summary>
    Dim SelectedLanguage As String
    ''' <summary>
    ''' Scratch folder under local application data where stage 0 writes Languages.txt; stage 0
    ''' creates it on each run.
    ''' </summary>
    Dim TempFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Temp\Quanotro\URL Tools\"
    Dim LanguageList As String = Nothing
    ''' <summary>
    ''' These status, title and message strings are filled from the language file at stage 0. Each
    ''' stays Nothing when the file lacks its tag or stage 0 was ignored before reaching it.
    ''' </summary>
    Dim AboutTitle As String
    Dim CheckInet As String
    Dim CheckVer As String
    Dim CheckFile As String
    Dim LoadSettings As String
    Dim LoadServices As String
    Dim TClosing As String
    Dim RunUpdater As String
    Public ErrorTitle As String
    Public Warning As String
    Public Details As String
    Public AsyncBusy As String
    Public UnknownException1 As String
    Public UnknownException5 As String
    Public UnknownException6 As String
    Public TTimeoutException As String
    Public NoInternet As String

    ''' <summary>
    ''' Runs one startup stage per tick, picked by ProgressBar1.Value, so the bar is also the state
    ''' variable. The stages follow the order 0, 15, 40, 50, 60, 70, 80, 100, with 40 able to jump
    ''' to 60 and the no-internet prompt able to jump to 70. Only one branch runs per tick, and a
    ''' value that no branch lists makes the tick do nothing.
    ''' </summary>
    Private Sub Progress_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Progress.Tick
        Try
            If ProgressBar1.Value = 100 Then
                Progress.Enabled = False
                Main.Show()
                Cursor = Cursors.Default
                ' Starting transparent lets a later fade-in run from zero.
                Opacity = 0
                ShowInTaskbar = False
                ' Hidden after ShowInTaskbar, whose new window handle Mono would show again.
                Me.Visible = False
                ' Later showings as the About box are centred on their parent.
                StartPosition = FormStartPosition.CenterParent
                ' The drag handle and the About controls are made visible from this point on.
                Drag.Visible = True
                ' FadeIn_Tick restarts Progress only when the value is 0 and Main is hidden. Main
                ' has just been shown, so later fade-ins of the About box do not rerun the stages.
                ProgressBar1.Value = 0
                ' The shortest interval makes the later fade-out quick; FadeOut_Tick sets the same
                ' value on each step.
                FadeOut.Interval = 1
                ProgressBar1.Visible = False
                StatusText.Visible = False
                Button1.Visible = True
                Facebook_icon.Visible = True
                Twitter_icon.Visible = True
                Site_icon.Visible = True
                Paypal.Visible = True
                Label4.Visible = True
                Label5.Visible = True
                Label6.Visible = True
                Label8.Visible = True
                TextBox1.Visible = True
                Me.Text = AboutTitle

            ElseIf ProgressBar1.Value = 80 Then
                ' The value is set before the read. If the read throws, the outer Catch stops the
                ' timer and fades out, so stage 100 is not reached.
                ProgressBar1.Value = 100
                StatusText.Text = LoadServices
                ' Each line of Languages\services\<language>.SURLT becomes one entry in Main's
                ' service list, in file order. The file is picked by the language chosen at stage
                ' 0.
                Dim colReader As New IO.StreamReader(Application.StartupPath & "\Languages\services\" & SelectedLanguage & ".SURLT")
                Dim line = ""
                Do While Not colReader.EndOfStream
                    line = colReader.ReadLine()
                    Main.ComboBox1.Items.Add(line)
                Loop
                colReader.Close()

            ElseIf ProgressBar1.Value = 70 Then
                ' Reloaded because doc may hold other content by now. Only the exact text True
                ' turns an option on; any other value leaves the control as it was.
                doc.Load(Application.StartupPath & "/settings.xml")
                For Each xnode As XmlElement In doc.GetElementsByTagName("SURLT.HideAPIkey")
                    If xnode.InnerText = "True" Then
                        Settings.CheckBox3.Checked = True
                        Main.API_Box.UseSystemPasswordChar = True
                    End If
                Next
                StatusText.Text = LoadSettings
                For Each xnode As XmlElement In doc.GetElementsByTagName("SURLT.SaveAPIID")
                    If xnode.InnerText = "True" Then
                        Settings.CheckBox1.Checked = True
                    End If
                Next
                For Each xnode As XmlElement In doc.GetElementsByTagName("SURLT.AlwaysOnTop")
                    If xnode.InnerText = "True" Then
                        Me.TopMost = True
                        Main.TopMost = True
                        Settings.TopMost = True
                        ErrorWebBrowser.TopMost = True
                        Settings.CheckBox5.Checked = True
                    End If
                Next
                For Each xnode As XmlElement In doc.GetElementsByTagName("SURLT.UseNumbering")
                    If xnode.InnerText = "True" Then
                        Settings.CheckBox6.Checked = True
                    End If
                Next
                ProgressBar1.Value = 80


            ElseIf ProgressBar1.Value = 60 Then
                StatusText.Text = CheckFile
                ' The text is thrown away. The read only serves to throw when Newtonsoft.Json.dll
                ' is missing or unreadable, which the outer Catch turns into an error message and
                ' a fade-out that exits.
                My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\Newtonsoft.Json.dll")
                ProgressBar1.Value = 70

            ElseIf ProgressBar1.Value = 50 Then
                ' Reached only after TestInet found a connection. settings.xml is read again
                ' because doc has held the language file since stage 0.
                doc.Load(Application.StartupPath & "\settings.xml")
                For Each xnode As XmlElement In doc.GetElementsByTagName("SURLT.Private.IsPortable")
                    IsPortable = xnode.InnerText
                Next
                ' With auto-check on, Progress stops and CekVersi compares versions in the
                ' background. Its completion handler then either restarts Progress or shows the
                ' update prompt. Without auto-check the next tick goes straight on.
                For Each xnode As XmlElement In doc.GetElementsByTagName("SURLT.AutoCheckUpdate")
                    If xnode.InnerText = "True" Then
                        StatusText.Text = CheckVer
                        Settings.CheckBox2.Checked = True
                        Progress.Enabled = False
                        CekVersi.RunWorkerAsync()
                    End If
                Next
                ' Set even when CekVersi was started, so the timer resumes at stage 60 once the
                ' check is done.
                ProgressBar1.Value = 60

            ElseIf ProgressBar1.Value = 40 Then
                ' Stage 40 waits on the TestInet ping, which ends in TestInet_RunWorkerCompleted.
                ' When the connection is already known to be down, for example with -noinet, stage
                ' 50 is skipped, so IsPortable is not read and no version check runs.
                If InternetAvailable = True Then
                    Progress.Enabled = False
                    TestInet.RunWorkerAsync()
                Else
                    ProgressBar1.Value = 60
                End If

            ElseIf ProgressBar1.Value = 15 Then
                ' This must be set before stage 50 starts CekVersi, which compares against it.
                currentversion = Label3.Text
                ProgressBar1.Value = 40
                StatusText.Text = CheckInet

            ElseIf ProgressBar1.Value = 0 Then
                Try

                    ' Builds the language list from the file names directly in the Languages
                    ' folder. Example: files English.xml and Other.xml give a space, a newline,
                    ' English.xml, a newline and Other.xml. The replacements below reduce this to
                    ' English, a newline and Other. Only .xml is stripped, so a file with any
                    ' other extension keeps its full name in the list.
                    My.Computer.FileSystem.CreateDirectory(TempFolder)
                    ' The leading space lets the later removal of a space plus newline drop the
                    ' blank first line. With no files the list stays a single space, which becomes
                    ' one list item.
                    LanguageList = " "
                    ' Only top-level files are listed, so the services subfolder's files are not
                    ' included.
                    For Each foundFile As String In My.Computer.FileSystem.GetFiles(
                    Application.StartupPath & "\Languages",
                    Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly)
                        LanguageList = LanguageList + vbNewLine + IO.Path.GetFileName(foundFile)
                    Next

                    LanguageList = Replace(LanguageList, Application.StartupPath & "\Languages\", "")
                    LanguageList = Replace(LanguageList, ".xml", "")
                    LanguageList = Replace(LanguageList, " " & vbNewLine, "")
                    ' False makes the write replace any earlier Languages.txt. The list is then
                    ' read back from that file line by line.
                    My.Computer.FileSystem.WriteAllText(TempFolder & "Languages.txt", LanguageList, False)

                    Dim languages As New IO.StreamReader(TempFolder & "Languages.txt")
                    Dim line = ""
                    Settings.LanguageList.Items.Clear()
                    Do While Not languages.EndOfStream
                        line = languages.ReadLine()
                        Settings.LanguageList.Items.Add(line)
                    Loop

                    languages.Close()

                    ' settings.xml is read for the language name, and then doc is replaced by that
                    ' language's file, so every lookup below reads language strings. With no
                    ' SURLT.Language element, doc keeps settings.xml, the lookups find nothing,
                    ' and the controls keep their designer text.
                    doc.Load(Application.StartupPath & "\settings.xml")
                    For Each xnode As XmlElement In doc.GetElementsByTagName("SURLT.Language")
                        doc.Load(Application.StartupPath & "\Languages\" & xnode.InnerText & ".xml")
                        ' Selecting the current language works because the list was just filled
                        ' above.
                        Settings.LanguageList.SelectedItem = xnode.InnerText
                        SelectedLanguage = xnode.InnerText
                    Next

                    'BASIC LANGUAGE
                    For Each xnode As XmlElement In doc.GetElementsByTagName("CloseButton")
                        ' Every lookup below works the same way. A missing tag leaves its target
                        ' unchanged, and a repeated tag leaves the last occurrence's text.
                        Button1.Text = xnode.InnerText
                        Main.Button1.Text = xnode.InnerText
                        Settings.Button1.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("NewVersionText")
                        LinkLabel1.Text = xnode.InnerText
                        Settings.LinkLabel1.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("NewVersionText-start")
                        ' The language file gives where the clickable part starts, as text
                        ' converted to an Integer, and the link gets length 100 from there. Text
                        ' that is not a number throws, which sends control to this stage's Catch.
                        LinkLabel1.LinkArea = New LinkArea(xnode.InnerText, 100)
                        Settings.LinkLabel1.LinkArea = New LinkArea(xnode.InnerText, 100)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("AboutTitle")
                        AboutTitle = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("AboutText")
                        ' Language files write line breaks as the two characters \n, which are
                        ' turned into real newlines here and in the other replacements of \n
                        ' below.
                        xnode.InnerText = Replace(xnode.InnerText, "\n", vbNewLine)
                        TextBox1.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("Copyright")
                        Label7.Text = Replace(xnode.InnerText, "(C)", "©")
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("Ignore")
                        LinkLabel2.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("CheckInet")
                        CheckInet = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("CheckVer")
                        CheckVer = xnode.InnerText
                        Settings.CheckVerText = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("CheckFile")
                        CheckFile = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("LoadSettings")
                        LoadSettings = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("LoadServices")
                        LoadServices = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("Closing")
                        TClosing = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("RunUpdater")
                        RunUpdater = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("PleaseDonate")
                        Label4.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("LikeFB")
                        Label5.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("VisitQuanotro")
                        Label6.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("FollowTW")
                        ' A fixed handle is appended after the translated text.
                        Label8.Text = xnode.InnerText & " @Pelberia"
                    Next

                    ' MAIN WINDOW
                    For Each xnode As XmlElement In doc.GetElementsByTagName("UseService")
                        Main.Label1.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("ChooseService")
                        Main.ComboBox1.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("URLAddress")
                        Main.Label3.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TipsMultiURL")
                        Main.TipsText.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("UseCustom")
                        Main.CheckBox1.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("UseAccountUnavailable")
                        Main.UseAccountUnavailable = xnode.InnerText
                        Main.CheckBox2.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("UseAccountOptional")
                        Main.UseAccountOptional = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("UseAccountRequired")
                        Main.UseAccountRequired = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("UserID")
                        Main.Label5.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("APIkey")
                        Main.Label4.Text = xnode.InnerText
                        Main.APIkey = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("GetAPIkey")
                        Main.API_link.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("GetAPIkey-start")
                        Main.API_link.LinkArea = New LinkArea(xnode.InnerText, 100)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("Password")
                        Main.Password = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("VisitSite")
                        Main.Service_Site_URL.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("VisitSite-length")
                        ' Here the file gives the length of the link, counted from character 0,
                        ' rather than its start.
                        Main.Service_Site_URL.LinkArea = New LinkArea(0, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("ProcessURL")
                        Main.ProcessButton.Text = xnode.InnerText
                        Main.ProcessURL = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("ProcessURLs")
                        Main.ProcessURLs = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("StopButton")
                        Main.StopButton = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TResult")
                        Main.Label7.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("Copy")
                        Main.Copy_Button.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("StatusReady")
                        Main.Status_Text.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("StatusComplete")
                        Main.StatusComplete = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("StatusCancel")
                        Main.StatusCancel = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("StatusProcessing")
                        Main.StatusProcessing = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("StatusCopied")
                        Main.StatusCopied = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("StatusNoInet")
                        Main.StatusNoInet = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("AprilFoolDisabled")
                        Main.AprilFoolDisabled = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("AprilFoolEnd")
                        Main.AprilFoolEnd = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("AprilFoolTitle")
                        Main.AprilFoolTitle = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("SingletoMulti")
                        Main.SwitchMode.Text = vbNewLine + xnode.InnerText
                        Main.SingletoMulti = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("MultitoSingle")
                        Main.MultitoSingle = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("AboutButton")
                        Main.Button4.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("SettingsButton")
                        Main.Button3.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("GenerateQRCode")
                        Main.Label6.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("SaveQR")
                        Main.Button7.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("Generate")
                        Main.Button6.Text = xnode.InnerText
                        Main.ToolTip1.SetToolTip(Main.Button6, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("ResultBoxEmpty")
                        Main.ResultBoxEmpty = xnode.InnerText
                        Main.ResultBoxEmpty = Replace(Main.ResultBoxEmpty, "\n", vbNewLine)
                        Main.Label2.Text = Main.ResultBoxEmpty
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("MultiURLenabled")
                        Main.MultiURLenabled = xnode.InnerText
                        Main.MultiURLenabled = Replace(Main.MultiURLenabled, "\n", vbNewLine)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("SaveQR-filter")
                        Main.SaveQR_filter = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("SaveQR-title")
                        Main.SaveQR_title = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("FBshare")
                        Main.ToolTip1.SetToolTip(Main.ShareFB, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TWshare")
                        Main.ToolTip1.SetToolTip(Main.ShareTW, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("GPshare")
                        Main.ToolTip1.SetToolTip(Main.ShareGP, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("EMshare")
                        Main.ToolTip1.SetToolTip(Main.ShareEM, xnode.InnerText)
                    Next

                    ' SETTINGS
                    For Each xnode As XmlElement In doc.GetElementsByTagName("SettingsTitle")
                        Settings.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("UseSplash")
                        Settings.CheckBox4.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("SaveAPIuserID")
                        Settings.CheckBox1.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("CheckButton")
                        Settings.Button2.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("CheckVerText")
                        Settings.CheckBox2.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("NoNewVersionAvailable")
                        Settings.Label2.Text = xnode.InnerText
                        Settings.NoNewVerText = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("HideAPIpass")
                        Settings.CheckBox3.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("WindowAlwaysTop")
                        Settings.CheckBox5.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("UseNumbering")
                        Settings.CheckBox6.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("SetAppliedStart")
                        Settings.Label1.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("Language")
                        Settings.Label3.Text = xnode.InnerText
                    Next

                    ' MESSAGEBOX
                    For Each xnode As XmlElement In doc.GetElementsByTagName("ErrorTitle")
                        ErrorTitle = xnode.InnerText
                        Main.ErrorTitle = xnode.InnerText
                        Settings.ErrorTitle = xnode.InnerText
                        ErrorWebBrowser.Text = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("Warning")
                        Warning = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("Details")
                        Details = xnode.InnerText
                        Main.Details = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("AsyncBusy")
                        AsyncBusy = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("UnknownException1")
                        UnknownException1 = xnode.InnerText
                        Main.UnknownException1 = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("UnknownException2")
                        Main.UnknownException2 = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("UnknownException5")
                        UnknownException5 = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("UnknownException6")
                        UnknownException6 = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TTimeoutException")
                        TTimeoutException = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("NoInternet")
                        NoInternet = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("ErrorQR")
                        Main.ErrorQR = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("CheckUpdateError")
                        Settings.CheckUpdateError = xnode.InnerText
                    Next

                    ' TOOLTIP
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TClose")
                        ToolTip1.SetToolTip(Button1, xnode.InnerText)
                        Settings.ToolTip1.SetToolTip(Settings.Button1, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TUpdate")
                        ToolTip1.SetToolTip(LinkLabel1, xnode.InnerText)
                        Settings.ToolTip1.SetToolTip(Settings.LinkLabel1, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TLikeFB")
                        ToolTip1.SetToolTip(Facebook_icon, xnode.InnerText)
                        ToolTip1.SetToolTip(Label5, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TSite")
                        ToolTip1.SetToolTip(Site_icon, xnode.InnerText)
                        ToolTip1.SetToolTip(Label6, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TFollowTW")
                        ToolTip1.SetToolTip(Twitter_icon, xnode.InnerText)
                        ToolTip1.SetToolTip(Label8, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TPayPal")
                        ToolTip1.SetToolTip(Paypal, xnode.InnerText)
                        ToolTip1.SetToolTip(Label4, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("IDBox")
                        Main.ToolTip1.SetToolTip(Main.ID_Box, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("APIkeyBox")
                        Main.ToolTip1.SetToolTip(Main.API_Box, xnode.InnerText)
                        Main.APIkeyBox = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("PassBox")
                        Main.PassBox = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TGetAPIkey")
                        Main.ToolTip1.SetToolTip(Main.API_link, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("CloseApp")
                        Main.ToolTip1.SetToolTip(Main.Button1, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("OpenSettings")
                        Main.ToolTip1.SetToolTip(Main.Button3, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("OpenAbout")
                        Main.ToolTip1.SetToolTip(Main.Button4, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("UseCustomAlias")
                        Main.ToolTip1.SetToolTip(Main.CheckBox1, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("CustomBox")
                        Main.ToolTip1.SetToolTip(Main.CustomBox, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TUseAccount")
                        Main.ToolTip1.SetToolTip(Main.CheckBox2, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TUseService")
                        Main.ToolTip1.SetToolTip(Main.ComboBox1, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("Protocol")
                        Main.ToolTip1.SetToolTip(Main.ComboBox2, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TCopy")
                        Main.ToolTip1.SetToolTip(Main.Copy_Button, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TStopButton")
                        Main.TStopButton = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TProcessURL")
                        Main.ToolTip1.SetToolTip(Main.ProcessButton, xnode.InnerText)
                        Main.TProcessURL = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("ResultBox")
                        Main.ToolTip1.SetToolTip(Main.Result_Box, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TVisitSite")
                        Main.ToolTip1.SetToolTip(Main.Service_Site_URL, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("URLbox")
                        Main.ToolTip1.SetToolTip(Main.URL_box, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("SwitchtoMulti")
                        Main.ToolTip1.SetToolTip(Main.SwitchMode, xnode.InnerText)
                        Main.SwitchtoMulti = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("SwitchtoSingle")
                        Main.SwitchtoSingle = xnode.InnerText
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TCheckButton")
                        Settings.ToolTip1.SetToolTip(Settings.Button2, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TSaveAPIuserID")
                        Settings.ToolTip1.SetToolTip(Settings.CheckBox1, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TCheckVerText")
                        Settings.ToolTip1.SetToolTip(Settings.CheckBox2, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("THideAPIpass")
                        Settings.ToolTip1.SetToolTip(Settings.CheckBox3, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("EnableSplash")
                        Settings.ToolTip1.SetToolTip(Settings.CheckBox4, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TWindowAlwaysFront")
                        Settings.ToolTip1.SetToolTip(Settings.CheckBox5, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TUseNumbering")
                        Settings.ToolTip1.SetToolTip(Settings.CheckBox6, xnode.InnerText)
                    Next
                    For Each xnode As XmlElement In doc.GetElementsByTagName("TLanguage")
                        Settings.ToolTip1.SetToolTip(Settings.LanguageList, xnode.InnerText)
                    Next
                    ProgressBar1.Value = 15
                Catch ex As Exception
                    Progress.Enabled = False
                    Dim msg As MsgBoxResult = MsgBox("Uh oh, something wrong while loading language strings data" +
                                                     vbNewLine + vbNewLine + "Details : " & ex.Message,
                                                     MsgBoxStyle.Critical + MsgBoxStyle.AbortRetryIgnore, "ERROR")
                    ' Abort fades out and exits, since Main is not shown yet. Ignore moves on to
                    ' 15 with only the strings read before the failure; the rest stay Nothing or
                    ' keep their designer text. Retry leaves the value at 0, so the whole stage
                    ' runs again, and Settings.LanguageList is filled anew.
                    If msg = MsgBoxResult.Abort Then
                        FadeOut.Enabled = True
                    ElseIf msg = MsgBoxResult.Ignore Then
                        ProgressBar1.Value = 15
                        Progress.Enabled = True
                    ElseIf msg = MsgBoxResult.Retry Then
                        Progress.Enabled = True
                    End If
                End Try
            End If
        Catch ex As Exception
            ' Any failure in stages 15 to 100 lands here, such as a missing settings.xml, services
            ' file or Newtonsoft.Json.dll. The message uses strings from stage 0, so it shows
            ' Nothing for any of them that stage 0 did not fill. The fade-out hides the form if
            ' Main is shown and exits otherwise.
            Progress.Enabled = False
            MsgBox(UnknownException5 + vbNewLine + vbNewLine + Details + ex.Message,
                   MsgBoxStyle.Critical, ErrorTitle)
            StatusText.Text = TClosing
            FadeOut.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Closes the About box, or cancels startup if clicked before Main appears. FadeOut_Tick hides
    ''' the form when Main is visible and exits the application otherwise.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Progress.Enabled = False
        StatusText.Text = TClosing
        FadeOut.Enabled = True
    End Sub

    ''' <summary>
    ''' Each social or donation icon and its label open the same page in the default handler. They
    ''' do this only while InternetAvailable is True; otherwise the click does nothing.
    ''' </summary>
    Private Sub Facebook_icon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Facebook_icon.Click
        If InternetAvailable = True Then
            System.Diagnostics.Process.Start("http://www.facebook.com/Quanotro")
        End If
    End Sub

    Private Sub Site_icon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Site_icon.Click
        If InternetAvailable = True Then
            System.Diagnostics.Process.Start("http://quanotro.example")
        End If
    End Sub

    Private Sub Twitter_icon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Twitter_icon.Click
        If InternetAvailable = True Then
            System.Diagnostics.Process.Start("http://twitter.com/Pelberia")
        End If
    End Sub

    Private Sub Paypal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Paypal.Click
        If InternetAvailable = True Then
            System.Diagnostics.Process.Start("http://quanotro.example/donate")
        End If
    End Sub

    Private Sub Label4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label4.Click
        If InternetAvailable = True Then
            System.Diagnostics.Process.Start("http://quanotro.example/donate")
        End If
    End Sub

    Private Sub Label5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label5.Click
        If InternetAvailable = True Then
            System.Diagnostics.Process.Start("http://www.facebook.com/Quanotro")
        End If
    End Sub

    Private Sub Label6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label6.Click
        If InternetAvailable = True Then
            System.Diagnostics.Process.Start("http://quanotro.example")
        End If
    End Sub

    Private Sub Label8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label8.Click
        If InternetAvailable = True Then
            System.Diagnostics.Process.Start("http://twitter.com/Pelberia")
        End If
    End Sub

    ''' <summary>
    ''' The updater itself is started at the end of the fade-out, in FadeOut_Tick.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        StatusText.Text = RunUpdater
        ' The prompt holding this link appears only during startup, before Main is shown, so the
        ' fade-out this starts ends in Application.Exit after the updater step.
        UpdateMode = True
        FadeOut.Enabled = True
    End Sub

    ''' <summary>
    ''' Slides the update prompt, LinkLabel1 and LinkLabel2, up 2 pixels per tick while LinkLabel1
    ''' is below Y 325. Example: from Y 330 it moves to 328, 326 and 324, then stops, because 324 is
    ''' not above 325.
    ''' </summary>
    Private Sub TimerUpdate1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerUpdate1.Tick
        If LinkLabel1.Location.Y > 325 Then
            LinkLabel1.Top = LinkLabel1.Location.Y - 2
            LinkLabel2.Top = LinkLabel2.Location.Y - 2
        Else
            TimerUpdate1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Raises opacity by 0.1 per tick until it equals 1. Form.Opacity caps any value above 1 at 1,
    ''' so the test is reached even if the sum overshoots.
    ''' </summary>
    Private Sub FadeIn_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FadeIn.Tick
        If Opacity = 1 Then
            FadeIn.Enabled = False
            ' Checked each time a fade-in completes, so the red right-to-left look is applied on
            ' every showing on 1 April, by local date.
            If Date.Now.Day = 1 And Date.Now.Month = 4 Then
                Me.BackColor = Color.Red
                Main.BackColor = Color.Red
                Settings.BackColor = Color.Red
                Me.RightToLeft = Windows.Forms.RightToLeft.Yes
                Main.RightToLeft = Windows.Forms.RightToLeft.Yes
                Settings.RightToLeft = Windows.Forms.RightToLeft.Yes
                Main.AprilMopTimer.Enabled = True
            End If
            ' Only the first fade-in of a startup begins loading. Later ones happen either with
            ' Main visible, as the About box, or with the bar past 0, as when CekVersi reports a
            ' new version.
            If Main.Visible = False And ProgressBar1.Value = 0 Then
                Progress.Enabled = True
            End If
        Else
            Opacity += 0.1
        End If
    End Sub

    ''' <summary>
    ''' Lowers opacity by 0.1 per tick. Form.Opacity floors any value below 0 at 0, so the equality
    ''' test is reached.
    ''' </summary>
    Private Sub FadeOut_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FadeOut.Tick
        If Opacity = 0 Then
            FadeOut.Enabled = False
            ' With Main shown the form is the About box and is only hidden. Before that, any
            ' fade-out ends the application.
            If Main.Visible = True Then
                Me.Visible = False
            Else
                If UpdateMode = True Then
                    ' IsPortable holds the settings text. For a portable copy a web page is opened
                    ' instead of running the updater.
                    If IsPortable = True Then
                        System.Diagnostics.Process.Start("http://quanotro.example/other/surlt")
                    Else
                        Try
                            ' The running executable is copied to updater.exe, overwriting any old
                            ' copy, and the copy is started with -update, the argument that makes
                            ' Splash_Load show DownloadUpdate. The runas verb asks Windows for
                            ' elevation.
                            My.Computer.FileSystem.CopyFile(Application.ExecutablePath, Application.StartupPath & "\updater.exe", True)
                            Dim startInfo As New ProcessStartInfo()
                            startInfo.Arguments = "-update"
                            startInfo.FileName = Application.StartupPath & "/updater.exe"
                            startInfo.UseShellExecute = True
                            startInfo.Verb = "runas"

                            Process.Start(startInfo)
                        Catch e1 As System.ComponentModel.Win32Exception
                            Exit Try
                        Catch ex As Exception
                            MsgBox("Uh oh, fail to launch updater.")
                        End Try
                    End If
                End If
                Application.Exit()
            End If
        Else
            FadeOut.Interval = 1
            Opacity -= 0.1
        End If
    End Sub

    ''' <summary>
    ''' The Ignore link stops the upward slide and starts sliding the prompt back down. Startup
    ''' resumes when that slide ends.
    ''' </summary>
    Private Sub LinkLabel2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabel2.Click
        TimerUpdate1.Enabled = False
        TimerUpdate2.Enabled = True
    End Sub

    ''' <summary>
    ''' Moves both links down 2 pixels per tick, and stops and restarts Progress when LinkLabel1's Y
    ''' equals 360. Example: from 324 the label goes 326, 328 and so on up to 360, then Progress
    ''' resumes at the stage CekVersi left, 60.
    ''' </summary>
    Private Sub TimerUpdate2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerUpdate2.Tick
        If LinkLabel1.Location.Y < 360 Then
            LinkLabel1.Top = LinkLabel1.Location.Y + 2
            LinkLabel2.Top = LinkLabel2.Location.Y + 2
        ElseIf LinkLabel1.Location.Y <= 360 Then
            TimerUpdate2.Enabled = False
            Progress.Enabled = True
        End If
    End Sub

    Private Sub Splash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        doc.XmlResolver = Nothing
        ' Command returns the whole argument string, so -update anywhere in it, even inside a
        ' longer word, matches. In that case the form hands over to DownloadUpdate and closes
        ' without loading settings.
        If Command.Contains("-update") Then
            FadeIn.Enabled = False
            Progress.Enabled = False
            Me.Visible = False
            DownloadUpdate.Visible = True
            Me.Close()
        Else
            ' On first run, defaults are written. Auto update check, hidden API key, splash,
            ' always-on-top and numbering are on; saving the API ID is off; the language is
            ' English; and the copy is not portable. All reads go by tag name, so the element
            ' order does not matter.
            If My.Computer.FileSystem.FileExists(Application.StartupPath & "\settings.xml") = False Then
                Dim xmlOutput As New XmlDocument
                Dim root As XmlElement
                Dim ShortAppName As XmlElement

                Dim AppName As XmlElement
                root = xmlOutput.CreateElement("Settings")
                AppName = xmlOutput.CreateElement("AppName")
                AppName.InnerText = "Quanotro URL Tools"

                ShortAppName = xmlOutput.CreateElement("ShortAppName")
                ShortAppName.InnerText = "SURLT"

                Dim SaveAPIID As XmlElement
                SaveAPIID = xmlOutput.CreateElement("SURLT.SaveAPIID")
                SaveAPIID.InnerText = "False"

                Dim CheckVer As XmlElement
                CheckVer = xmlOutput.CreateElement("SURLT.AutoCheckUpdate")
                CheckVer.InnerText = "True"

                Dim HideAPI As XmlElement
                HideAPI = xmlOutput.CreateElement("SURLT.HideAPIkey")
                HideAPI.InnerText = "True"

                Dim UseSplash As XmlElement
                UseSplash = xmlOutput.CreateElement("SURLT.UseSplash")
                UseSplash.InnerText = "True"

                Dim AlwaysTop As XmlElement
                AlwaysTop = xmlOutput.CreateElement("SURLT.AlwaysOnTop")
                AlwaysTop.InnerText = "True"

                Dim UseNumbering As XmlElement
                UseNumbering = xmlOutput.CreateElement("SURLT.UseNumbering")
                UseNumbering.InnerText = "True"

                Dim Language As XmlElement
                Language = xmlOutput.CreateElement("SURLT.Language")
                Language.InnerText = "English"

                Dim IsPortable As XmlElement
                IsPortable = xmlOutput.CreateElement("SURLT.Private.IsPortable")
                IsPortable.InnerText = "False"


                root.AppendChild(AppName)
                root.AppendChild(ShortAppName)
                root.AppendChild(SaveAPIID)
                root.AppendChild(CheckVer)
                root.AppendChild(HideAPI)
                root.AppendChild(UseSplash)
                root.AppendChild(AlwaysTop)
                root.AppendChild(UseNumbering)
                root.AppendChild(Language)
                root.AppendChild(IsPortable)

                xmlOutput.AppendChild(root)
                Try
                    xmlOutput.Save(Application.StartupPath & "\settings.xml")
                Catch ex2 As Exception
                    MsgBox("Uh oh! An error occurred while creating settings file. Application can't continue initialization." +
                           vbNewLine + vbNewLine + "Details : " & ex2.Message, MsgBoxStyle.Critical, "ERROR")
                    ' Exit Sub stops the load from going on to read a file that could not be
                    ' written.
                    Application.Exit()
                    Exit Sub
                End Try
            End If
            Try
                doc.Load(Application.StartupPath & "\settings.xml")
            Catch ex3 As Exception
                MsgBox("Uh oh! An error occurred while loading settings file. Application can't continue initialization." +
                       vbNewLine + vbNewLine + "Details : " & ex3.Message, MsgBoxStyle.Critical, "ERROR")
                Application.Exit()
            End Try
            ' A visible Main means the form is being loaded while Main is up, so it only fades in,
            ' and FadeIn_Tick then leaves Progress off. With the splash turned off, Progress
            ' starts at once. If settings.xml has no SURLT.UseSplash element, neither timer is
            ' started here.
            For Each xnode As XmlElement In doc.GetElementsByTagName("SURLT.UseSplash")
                If Not Main.Visible = True Then
                    If xnode.InnerText = "True" Then
                        FadeIn.Enabled = True
                        Settings.CheckBox4.Checked = True
                    Else
                        Progress.Enabled = True
                    End If
                Else
                    FadeIn.Enabled = True
                End If
            Next
            ' -noinet makes stage 40 skip the connectivity test and turns the social links off.
            If Command.Contains("-noinet") Then
                InternetAvailable = False
            End If
        End If
    End Sub
    'DRAG N DROP
    Private Sub Drag_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Drag.MouseDown
        ' Drag becomes visible only at stage 100, so dragging applies to the About box.
        IsDragMode = True
        CursorY = Cursor.Position.Y - Me.Top
        CursorX = Cursor.Position.X - Me.Left
    End Sub

    Private Sub Drag_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Drag.MouseMove
        If IsDragMode Then
            Me.Top = Cursor.Position.Y - CursorY
            Me.Left = Cursor.Position.X - CursorX
            ' Main is kept 5 pixels right of and below the form's corner, so the two windows move
            ' together.
            Main.Top = Me.Top + 5
            Main.Left = Me.Left + 5
        End If
    End Sub

    Private Sub Drag_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Drag.MouseUp
        IsDragMode = False
    End Sub

    ''' <summary>
    ''' Runs on a worker thread. InternetAvailable stays True only if a network is reported up and
    ''' the host in My.Settings.PingAddress answers within 5000 ms.
    ''' </summary>
    Private Sub TestInet_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles TestInet.DoWork
        If My.Computer.Network.IsAvailable = True Then
            If My.Computer.Network.Ping(My.Settings.PingAddress, 5000) = True Then
                InternetAvailable = True
            Else
                Progress.Enabled = False
                InternetAvailable = False
            End If
        Else
            Progress.Enabled = False
            InternetAvailable = False
        End If
    End Sub


    Private Sub CekVersi_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles CekVersi.DoWork
        Try
            ' Fetches the server's version text and marks a new version when it differs at all
            ' from currentversion, since the comparison is exact. Example: a Label3 of 1.2 against
            ' a body of 1.3 sets newversion, and so does a body of 1.2 followed by a newline. A
            ' request that throws counts as no new version.
            request = CType(HttpWebRequest.Create("http://quanotro.example/other/surlt/version.txt"), HttpWebRequest)
            response = CType(request.GetResponse(), HttpWebResponse)
            If response.StatusCode = HttpStatusCode.OK Then
                responseStream = New IO.StreamReader(response.GetResponseStream())
                If responseStream.ReadToEnd = currentversion Then
                    newversion = False
                Else
                    newversion = True
                End If
            End If
        Catch ex As Exception
            newversion = False
        Finally
            ' The response is closed whether or not the read succeeded.
            If response IsNot Nothing Then response.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Back on the UI thread: with a connection the stages resume at 50, and otherwise the bar is
    ''' set back to 15 before the prompt. Retry leaves the bar at 15, so stage 15 moves to 40 and
    ''' pings again. Ignore jumps to 70, skipping the settings read at 50 and the library check at
    ''' 60. Abort fades out and exits.
    ''' </summary>
    Private Sub TestInet_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles TestInet.RunWorkerCompleted
        If InternetAvailable = True Then
            Cursor = Cursors.AppStarting
            ProgressBar1.Value = 50
            Progress.Enabled = True
        Else
            Cursor = Cursors.Arrow
            ProgressBar1.Value = 15
            Dim msg As MsgBoxResult = MsgBox(NoInternet, MsgBoxStyle.Information + MsgBoxStyle.AbortRetryIgnore, Warning)
            If msg = MsgBoxResult.Abort Then
                StatusText.Text = TClosing
                FadeOut.Enabled = True
            ElseIf msg = MsgBoxResult.Retry Then
                InternetAvailable = True
                Progress.Enabled = True
                Cursor = Cursors.WaitCursor
            ElseIf msg = MsgBoxResult.Ignore Then
                InternetAvailable = False
                Progress.Enabled = True
                ProgressBar1.Value = 70
            End If
        End If
    End Sub

    ''' <summary>
    ''' With a new version, Progress stays off and TimerUpdate1 slides in the prompt, whose two
    ''' links then decide between updating and going on. FadeIn makes sure the form is fully shown
    ''' and does not restart Progress, because the bar is already at 60. Otherwise startup resumes
    ''' at stage 60.
    ''' </summary>
    Private Sub CekVersi_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles CekVersi.RunWorkerCompleted
        If newversion = True Then
            Progress.Enabled = False
            FadeIn.Enabled = True
            TimerUpdate1.Enabled = True
            Settings.LinkLabel1.Visible = True
        Else
            Progress.Enabled = True
        End If
    End Sub
End Class
