''' <summary>
''' Opens over the Main form with the same position and size. Then, on each timer tick, Main is
''' moved to this form's position, so Main follows it. Closing this form stops the timer.
''' </summary>
Public Class ErrorWebBrowser
    Private Sub ErrorWebBrowser_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Timer1.Enabled = False
    End Sub

    Private Sub ErrorWebBrowser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Left = My.Forms.Main.Left
        Me.Top = My.Forms.Main.Top
        Me.Width = My.Forms.Main.Width
        Me.Height = My.Forms.Main.Height
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        My.Forms.Main.Left = Me.Left
        My.Forms.Main.Top = Me.Top
    End Sub
End Class
