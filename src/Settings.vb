' Applies and saves the user's preferences, and checks whether a newer release exists. Saving
' first applies password masking and topmost state to the other open forms. It then rereads
' settings.xml only to carry the portable flag forward, and rewrites the whole file from the
' checkboxes and the language list. The version check runs on a background worker that fetches a
' remote version string and compares it with the version shown on Splash. It stores the outcome in
' a shared field, which the completion handler reads to show either the update link or a no-update
' message.
Imports System.Xml

Public Class Settings

    ''' <summary>
    ''' Holds the portable flag read from the existing settings file, so that the value survives the
    ''' rewrite below; it stays Nothing if no such element is found.
    ''' </summary>
    Dim IsPortable As String = Nothing

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' These settings take effect on the live forms at once, before anything is written, so
            ' they show without a restart.
            If CheckBox3.Checked = True Then
                Main.API_Box.UseSystemPasswordChar = True
            Else
                Main.API_Box.UseSystemPasswordChar = False
            End If

            If CheckBox5.Checked = True Then
                Main.TopMost = True
                Me.TopMost = True
                Splash.TopMost = True
                ErrorWebBrowser.TopMost = True
            Else
                Main.TopMost = False
                Me.TopMost = False
                Splash.TopMost = False
                ErrorWebBrowser.TopMost = False
            End If

            Dim xmlSets As New XmlDocument()
            ' If the file is missing or malformed, Load throws and the catch reports it, so the
            ' file is not rewritten; if several matching elements exist, the last one's text wins.
            xmlSets.Load(Application.StartupPath & "\settings.xml")
            Dim LoadIsPortab As XmlNodeList = xmlSets.GetElementsByTagName("SURLT.Private.IsPortable")
            For Each PortableNode As Xml.XmlElement In LoadIsPortab
                IsPortable = PortableNode.InnerText
            Next

            ' A new document is built instead of editing the loaded one, so any element not
            ' recreated below is dropped from the file.
            Dim xmlDoc As New XmlDocument()
            Dim SettingsNode As XmlElement = xmlDoc.CreateElement("Settings")
            Dim AppName As XmlElement = xmlDoc.CreateElement("AppName")
            AppName.InnerText = "Quanotro URL Tools"
            Dim ShortAppName As XmlElement = xmlDoc.CreateElement("ShortAppName")
            ShortAppName.InnerText = "SURLT"
            Dim SaveAPIID As XmlElement = xmlDoc.CreateElement("SURLT.SaveAPIID")
            ' Booleans are stored as the literal strings "True" and "False".
            SaveAPIID.InnerText = If(CheckBox1.Checked = True, "True", "False")
            Dim AutoCheckUpdate As XmlElement = xmlDoc.CreateElement("SURLT.AutoCheckUpdate")
            AutoCheckUpdate.InnerText = If(CheckBox2.Checked = True, "True", "False")
            Dim HideAPIkey As XmlElement = xmlDoc.CreateElement("SURLT.HideAPIkey")
            HideAPIkey.InnerText = If(CheckBox3.Checked = True, "True", "False")
            Dim UseSplash As XmlElement = xmlDoc.CreateElement("SURLT.UseSplash")
            UseSplash.InnerText = If(CheckBox4.Checked = True, "True", "False")
            Dim AlwaysOnTop As XmlElement = xmlDoc.CreateElement("SURLT.AlwaysOnTop")
            AlwaysOnTop.InnerText = If(CheckBox5.Checked = True, "True", "False")
            Dim UseNumbering As XmlElement = xmlDoc.CreateElement("SURLT.UseNumbering")
            UseNumbering.InnerText = If(CheckBox6.Checked = True, "True", "False")
            Dim Lang As XmlElement = xmlDoc.CreateElement("SURLT.Language")
            Lang.InnerText = LanguageList.SelectedItem
            Dim IsPortab As XmlElement = xmlDoc.CreateElement("SURLT.Private.IsPortable")
            IsPortab.InnerText = Me.IsPortable
            SettingsNode.AppendChild(AppName)
            SettingsNode.AppendChild(ShortAppName)
            SettingsNode.AppendChild(SaveAPIID)
            SettingsNode.AppendChild(AutoCheckUpdate)
            SettingsNode.AppendChild(HideAPIkey)
            SettingsNode.AppendChild(UseSplash)
            SettingsNode.AppendChild(AlwaysOnTop)
            SettingsNode.AppendChild(UseNumbering)
            SettingsNode.AppendChild(Lang)
            SettingsNode.AppendChild(IsPortab)
            xmlDoc.AppendChild(SettingsNode)
            ' Save overwrites the existing file with the rebuilt document.
            xmlDoc.Save(Application.StartupPath & "\settings.xml")
        Catch ex As Exception
            MsgBox(Splash.UnknownException6 & vbNewLine & vbNewLine & Splash.Details & ex.Message, MsgBoxStyle.Critical, Splash.ErrorTitle)
        End Try
        ' The form closes whether or not saving succeeded.
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Button2.Enabled = False
        Label2.Visible = True
        Label2.Text = CheckVerText
        ' currentVersion is captured on the UI thread before the worker starts, because DoWork
        ' reads it from a background thread.
        currentVersion = Splash.Label3.Text
        LinkLabel1.Visible = False
        ' Disabling the button above keeps RunWorkerAsync from being called again while the worker
        ' is still busy, which would throw.
        CekVersi.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' These are fields so that DoWork's Finally block can close whichever objects were created
    ''' before a failure.
    ''' </summary>
    Dim request As Net.HttpWebRequest = Nothing
    Dim response As Net.HttpWebResponse = Nothing
    Dim responseStream As IO.StreamReader = Nothing

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        If Splash.IsPortable = True Then
            System.Diagnostics.Process.Start("http://downloads.example/other/surlt")
        Else
            Me.Close()
            Main.Close()
            Try
                ' Copies the running executable to updater.exe, overwriting any earlier copy, and
                ' starts that copy with "-update"; the runas verb asks the shell for elevation.
                My.Computer.FileSystem.CopyFile(Application.ExecutablePath, Application.StartupPath & "\updater.exe", True)
                Dim Updater As ProcessStartInfo = New ProcessStartInfo()
                Updater.Arguments = "-update"
                Updater.FileName = Application.StartupPath & "/updater.exe"
                Updater.UseShellExecute = True
                Updater.Verb = "runas"
                Process.Start(Updater)
            Catch ex As System.ComponentModel.Win32Exception
            Catch ex As Exception
                MsgBox("Uh oh, fail to launch updater.")
            End Try
        End If
    End Sub
    Dim newVersion As Boolean = False
    Dim currentVersion As String = Nothing
    Dim openlink As String = Nothing
    Dim TempFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Temp\Quanotro\URL Tools\"
    Public CheckVerText As String
    Public NoNewVerText As String
    Public ErrorTitle As String
    Public CheckUpdateError As String
    Private Sub Settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Timer1.Enabled = True
        ' Without internet, as reported by Splash, the update-check button stays disabled.
        If Splash.InternetAvailable = False Then
            Button2.Enabled = False
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Each tick copies this form's position onto Main, so Main follows this form while it is
        ' open; the timer stops when the form closes.
        Main.Top = Me.Top
        Main.Left = Me.Left
    End Sub

    Private Sub Settings_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Timer1.Enabled = False
    End Sub

    Private Sub CekVersi_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles CekVersi.DoWork
        Try
            request = Net.WebRequest.Create("http://downloads.example/other/surlt/version.txt")
            response = request.GetResponse()

            If response.StatusCode = Net.HttpStatusCode.OK Then
                responseStream = New IO.StreamReader(response.GetResponseStream())
                Dim newVer As String = responseStream.ReadToEnd()
                ' The comparison is exact string equality, so any difference counts as new:
                ' current "1.2" against remote "1.1" sets newVersion to True.
                If newVer = currentVersion Then
                    newVersion = False
                Else
                    newVersion = True
                End If
            End If
        Catch ex As Exception
            ' Network or read failures are shown as "no new version", not as an error.
            newVersion = False
        Finally
            If responseStream IsNot Nothing Then responseStream.Close()
            If response IsNot Nothing Then response.Close()
        End Try
    End Sub

    Private Sub CekVersi_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles CekVersi.RunWorkerCompleted
        Button2.Enabled = True
        ' Runs on the UI thread after DoWork finishes, so newVersion holds the worker's result
        ' here.
        If newVersion = True Then
            Label2.Visible = False
            LinkLabel1.Visible = True
        Else
            Label2.Visible = True
            Label2.Text = NoNewVerText
            LinkLabel1.Visible = False
        End If
    End Sub
End Class
