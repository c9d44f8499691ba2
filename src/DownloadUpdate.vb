Imports System.Net
Imports System.IO.File
Imports System.IO.Path
Imports System.IO.FileStream
Imports System.Environment
Imports System.IO.Compression
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports Ionic.Zip

Public Class DownloadUpdate
    ''' <summary>
    ''' URLcommand holds the package address read from URLdownload.txt in step 1, and step 2
    ''' downloads from it.
    ''' </summary>
    Dim URLcommand
    Private WithEvents WC As New WebClient
    ''' <summary>
    ''' Steps drives the work done by Timer1_Tick. Step 1 fetches the update details, step 2 starts
    ''' the download, step 3 readies the extraction, step 4 extracts, step 5 runs Setup, and step 10
    ''' exits. The timer is turned off while asynchronous or blocking work runs, and the code that
    ''' finishes that work sets the next step and turns the timer back on.
    ''' </summary>
    Dim Steps As Integer = 1
    ''' <summary>
    ''' Set by the Cancel button. Step 2 reads it when the download has not yet begun, and
    ''' WC_DownloadFileCompleted reads it when the download has begun.
    ''' </summary>
    Dim Canceled As Boolean = False
    Dim Changelog As String
    ''' <summary>
    ''' The path ends with a backslash, so file names are joined to it directly.
    ''' </summary>
    Dim TempFolder As String = GetFolderPath(SpecialFolder.LocalApplicationData) + "\Temp\Quanotro\URL Tools\"

    Private Sub WC_DownloadProgressChanged(ByVal sender As Object, ByVal e As DownloadProgressChangedEventArgs) Handles WC.DownloadProgressChanged
        StatusText.Text = "Downloading... ( " & e.BytesReceived.ToString & " B / " & e.TotalBytesToReceive.ToString & " B )"
        StatusProgressBar.Value = e.ProgressPercentage
        Label4.Text = StatusProgressBar.Value.ToString + " %"
    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            Canceled = True
            ' During a download, CancelAsync makes WC_DownloadFileCompleted run, and that handler
            ' sees Canceled and moves to step 10.
            WC.CancelAsync()
        Catch ex As Exception
            MsgBox("Oh no! Something wrong and make update failed. :(" + vbNewLine + vbNewLine + "Details : " + ex.Message, MsgBoxStyle.Critical, "ERROR")
            Application.Exit()
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ' Because the branches are ElseIf, each tick runs exactly one step, chosen by the
            ' current value of Steps.
            If Steps = 10 Then
                Application.Exit()
            ElseIf Steps = 5 Then
                ' The timer stops here because RunUpdate waits until Setup exits. RunUpdate turns
                ' the timer back on with Steps set to 10.
                Timer1.Enabled = False
                StatusProgressBar.Value = 0
                Label4.Text = StatusProgressBar.Value.ToString + " %"
                StatusText.Text = "Updating the software....."
                RunUpdate()
            ElseIf Steps = 4 Then
                ' The package is unpacked over the application's own folder, and existing files
                ' are replaced without asking.
                Using zip As ZipFile = ZipFile.Read(TempFolder & "update.zip")
                    zip.ExtractAll(Application.StartupPath, ExtractExistingFileAction.OverwriteSilently)
                End Using
                StatusProgressBar.Value = 100
                Label4.Text = StatusProgressBar.Value.ToString + " %"
                Steps = 5
            ElseIf Steps = 3 Then
                StatusProgressBar.Value = 0
                Label4.Text = StatusProgressBar.Value.ToString + " %"
                StatusText.Text = "Extracting....."
                ' Once the download is done, cancel is no longer offered, so extraction and Setup
                ' always run to the end.
                Cancel_Button.Enabled = False
                Steps = 4
            ElseIf Steps = 2 And Canceled = True Then
                ' Cancel was pressed before the download started, so no download is begun.
                StatusText.Text = "Update canceled!"
                Steps = 10
            ElseIf Steps = 2 Then
                ' The timer is stopped so that a later tick cannot start a second download.
                ' WC_DownloadFileCompleted turns it back on.
                Timer1.Enabled = False
                StatusText.Text = "Waiting from server......"
                WC.DownloadFileAsync(New Uri(URLcommand), TempFolder & "update.zip")
            ElseIf Steps = 1 Then
                ' Mono's DownloadFile does not create the folder, which the old copy wiped on exit.
                My.Computer.FileSystem.CreateDirectory(TempFolder)
                ' The arguments are address, target file, empty user name and password, no
                ' progress dialog, a 60000 ms connection timeout, and overwrite of an existing
                ' file.
                My.Computer.Network.DownloadFile( _
                    "https://updates.example/other/surlt/URLdownload.txt", _
                    TempFolder & "URLdownload.txt", _
                    "", "", _
                    False, 60000, True)
                URLcommand = My.Computer.FileSystem.ReadAllText(TempFolder & "URLdownload.txt")
                ' The package is taken only from an https address, as the update site's files are.
                If New Uri(URLcommand).Scheme <> Uri.UriSchemeHttps Then Throw New Exception("The update address is not https: " & URLcommand)
                My.Computer.Network.DownloadFile( _
                    "https://updates.example/other/surlt/version.txt", _
                    TempFolder & "version.txt", _
                    "", "", _
                    False, 60000, True)
                ' The version text from the server is shown as it is.
                Label2.Text = My.Computer.FileSystem.ReadAllText(TempFolder & "version.txt")
                My.Computer.Network.DownloadFile( _
                    "https://updates.example/other/surlt/URLupdate.txt", _
                    TempFolder & "URLupdate.txt", _
                    "", "", _
                    False, 60000, True)
                ' Changelog is the address that LinkLabel1 opens.
                Changelog = My.Computer.FileSystem.ReadAllText(TempFolder & "URLupdate.txt")
                ' Step 1 does all three downloads synchronously within a single tick.
                Steps = 2
            End If
        Catch ex As Exception
            ' The timer is stopped before the message box, so ticks cannot run the failing step
            ' again while the box is open.
            Timer1.Enabled = False
            MsgBox("Oh no! Something wrong and make update failed. :(" + vbNewLine + vbNewLine + "Details : " + ex.Message, MsgBoxStyle.Critical, "ERROR")
            Application.Exit()
        End Try
    End Sub

    Private Sub WC_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles WC.DownloadFileCompleted
        ' Canceled is checked before e.Error, so a cancelled download ends with the canceled
        ' status and no error box.
        If Canceled = True Then
            StatusText.Text = "Update canceled!"
            Steps = 10
            Timer1.Enabled = True
        ElseIf e.Error IsNot Nothing Then
            MsgBox("Oh no! Something wrong and make update failed. :(" + vbNewLine + vbNewLine + "Details : " + e.Error.Message, MsgBoxStyle.Critical, "ERROR")
            Application.Exit()
        Else
            StatusText.Text = "Download complete."
            Steps = 3
            Timer1.Enabled = True
        End If
    End Sub

    Private Sub RunUpdate()
        Dim SetupStartInfo As New ProcessStartInfo()
        With SetupStartInfo
            .Arguments = "-update"
            ' Setup.exe is run from the folder the package was just extracted into.
            .FileName = Application.StartupPath + "/Setup.exe"
        End With
        Dim Setup = Process.Start(SetupStartInfo)
        Setup.WaitForInputIdle()
        ' This blocks the form until Setup finishes, and then the status shows success.
        Setup.WaitForExit()
        StatusText.Text = "Update completed successfully!"
        StatusProgressBar.Value = 100
        Label4.Text = StatusProgressBar.Value.ToString + " %"
        Steps = 10
        Timer1.Enabled = True
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Only a web address is opened, never another command or program that the text names.
        Dim address As Uri = Nothing
        ' Clicking does nothing unless Changelog is an absolute http or https address.
        If Uri.TryCreate(Changelog, UriKind.Absolute, address) AndAlso (address.Scheme = Uri.UriSchemeHttp Or address.Scheme = Uri.UriSchemeHttps) Then
            Process.Start(address.AbsoluteUri)
        End If
    End Sub

End Class
