Imports System.Xml.XPath

Namespace My
    
    Partial Friend Class MyApplication

        Private Sub nextins() Handles Me.StartupNextInstance
            If Command.Contains("-update") Then
                ' launched after updating.
            Else
                ' Check if form is minimized and if so display it
                My.Forms.Main.WindowState = FormWindowState.Normal
                ' Workaround bug that makes the form not show in the foreground.
                Splash.TopMost = True
                ' Setting TopMost true and then false raises each form above other windows, then
                ' restores normal stacking so it does not stay pinned on top.
                Splash.TopMost = False
                My.Forms.Main.TopMost = True
                My.Forms.Main.TopMost = False
                My.Forms.Settings.TopMost = True
                My.Forms.Settings.TopMost = False
            End If
            ' Note: We don't need e.args since the command line is accessible through 'Command()'
        End Sub

        Private Sub Shutapp() Handles Me.Shutdown
            ' we always want to wipe out the temp folder.  new app or old!

            Try
                ' Any exception is swallowed, so a missing or locked folder never blocks exit.
                ' DoNothing means cancelling an error dialog does not throw.
                My.Computer.FileSystem.DeleteDirectory(System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) _
                                                       + "\Temp\Quanotro\URL Tools\", FileIO.UIOption.OnlyErrorDialogs, _
                                                       FileIO.RecycleOption.DeletePermanently, FileIO.UICancelOption.DoNothing)

            Catch ex As Exception

            End Try

        End Sub

    End Class
End Namespace
