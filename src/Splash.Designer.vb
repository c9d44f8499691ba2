<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Splash
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Splash))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.StatusText = New System.Windows.Forms.Label()
        Me.Progress = New System.Windows.Forms.Timer(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.TimerUpdate1 = New System.Windows.Forms.Timer(Me.components)
        Me.FadeIn = New System.Windows.Forms.Timer(Me.components)
        Me.FadeOut = New System.Windows.Forms.Timer(Me.components)
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.TimerUpdate2 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TestInet = New System.ComponentModel.BackgroundWorker()
        Me.CekVersi = New System.ComponentModel.BackgroundWorker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Paypal = New System.Windows.Forms.PictureBox()
        Me.Drag = New System.Windows.Forms.PictureBox()
        Me.Site_icon = New System.Windows.Forms.PictureBox()
        Me.Twitter_icon = New System.Windows.Forms.PictureBox()
        Me.Facebook_icon = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.Paypal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Drag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Site_icon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Twitter_icon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Facebook_icon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(170, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(113, 25)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Quanotro"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Semibold", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(169, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(121, 32)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "URL Tools"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(172, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "6.1.57"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ProgressBar1.Location = New System.Drawing.Point(64, 191)
        Me.ProgressBar1.MarqueeAnimationSpeed = 1
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(362, 20)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 8
        '
        'StatusText
        '
        Me.StatusText.AutoSize = True
        Me.StatusText.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold)
        Me.StatusText.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.StatusText.Location = New System.Drawing.Point(67, 167)
        Me.StatusText.Name = "StatusText"
        Me.StatusText.Size = New System.Drawing.Size(0, 17)
        Me.StatusText.TabIndex = 9
        '
        'Progress
        '
        Me.Progress.Interval = 95
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(437, 315)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(51, 23)
        Me.Button1.TabIndex = 12
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TextBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.TextBox1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.TextBox1.ForeColor = System.Drawing.Color.Black
        Me.TextBox1.Location = New System.Drawing.Point(20, 151)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(455, 91)
        Me.TextBox1.TabIndex = 19
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox1.Visible = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.ActiveLinkColor = System.Drawing.Color.Blue
        Me.LinkLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel1.LinkArea = New System.Windows.Forms.LinkArea(35, 8)
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Blue
        Me.LinkLabel1.Location = New System.Drawing.Point(12, 360)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(0, 16)
        Me.LinkLabel1.TabIndex = 21
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.UseCompatibleTextRendering = True
        Me.LinkLabel1.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'TimerUpdate1
        '
        Me.TimerUpdate1.Interval = 1
        '
        'FadeIn
        '
        Me.FadeIn.Interval = 1
        '
        'FadeOut
        '
        Me.FadeOut.Interval = 500
        '
        'LinkLabel2
        '
        Me.LinkLabel2.ActiveLinkColor = System.Drawing.Color.Red
        Me.LinkLabel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LinkLabel2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel2.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Red
        Me.LinkLabel2.Location = New System.Drawing.Point(250, 360)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(0, 17)
        Me.LinkLabel2.TabIndex = 22
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.UseCompatibleTextRendering = True
        Me.LinkLabel2.VisitedLinkColor = System.Drawing.Color.Red
        '
        'TimerUpdate2
        '
        Me.TimerUpdate2.Interval = 1
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'TestInet
        '
        Me.TestInet.WorkerReportsProgress = True
        Me.TestInet.WorkerSupportsCancellation = True
        '
        'CekVersi
        '
        Me.CekVersi.WorkerReportsProgress = True
        Me.CekVersi.WorkerSupportsCancellation = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(172, 131)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(0, 13)
        Me.Label7.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label4.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(63, 250)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 21)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Please"
        Me.Label4.Visible = False
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label5.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(85, 281)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(130, 21)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Like Quanotro"
        Me.Label5.Visible = False
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label6.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(274, 251)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(164, 21)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Visit Quanotro Site"
        Me.Label6.Visible = False
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label8.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(274, 281)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(164, 21)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "Follow @Pelberia"
        Me.Label8.Visible = False
        '
        'Paypal
        '
        Me.Paypal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Paypal.BackgroundImage = My.Resources.Resources.btn_donate_LG
        Me.Paypal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Paypal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Paypal.Location = New System.Drawing.Point(123, 248)
        Me.Paypal.Name = "Paypal"
        Me.Paypal.Size = New System.Drawing.Size(90, 25)
        Me.Paypal.TabIndex = 24
        Me.Paypal.TabStop = False
        Me.Paypal.Visible = False
        '
        'Drag
        '
        Me.Drag.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Drag.BackColor = System.Drawing.Color.Transparent
        Me.Drag.BackgroundImage = My.Resources.Resources.drag
        Me.Drag.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Drag.Location = New System.Drawing.Point(5, 5)
        Me.Drag.Name = "Drag"
        Me.Drag.Size = New System.Drawing.Size(490, 25)
        Me.Drag.TabIndex = 23
        Me.Drag.TabStop = False
        Me.Drag.Visible = False
        '
        'Site_icon
        '
        Me.Site_icon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Site_icon.BackColor = System.Drawing.Color.Transparent
        Me.Site_icon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Site_icon.Image = My.Resources.Resources.Site
        Me.Site_icon.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Site_icon.Location = New System.Drawing.Point(247, 248)
        Me.Site_icon.Name = "Site_icon"
        Me.Site_icon.Size = New System.Drawing.Size(25, 25)
        Me.Site_icon.TabIndex = 16
        Me.Site_icon.TabStop = False
        Me.Site_icon.Visible = False
        '
        'Twitter_icon
        '
        Me.Twitter_icon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Twitter_icon.BackColor = System.Drawing.Color.Transparent
        Me.Twitter_icon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Twitter_icon.Image = My.Resources.Resources.Twitter
        Me.Twitter_icon.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Twitter_icon.Location = New System.Drawing.Point(247, 279)
        Me.Twitter_icon.Name = "Twitter_icon"
        Me.Twitter_icon.Size = New System.Drawing.Size(25, 25)
        Me.Twitter_icon.TabIndex = 15
        Me.Twitter_icon.TabStop = False
        Me.Twitter_icon.Visible = False
        '
        'Facebook_icon
        '
        Me.Facebook_icon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Facebook_icon.BackColor = System.Drawing.Color.Transparent
        Me.Facebook_icon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Facebook_icon.Image = My.Resources.Resources.Facebook
        Me.Facebook_icon.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Facebook_icon.Location = New System.Drawing.Point(61, 279)
        Me.Facebook_icon.Name = "Facebook_icon"
        Me.Facebook_icon.Size = New System.Drawing.Size(25, 25)
        Me.Facebook_icon.TabIndex = 14
        Me.Facebook_icon.TabStop = False
        Me.Facebook_icon.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.URL_shortener
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(64, 43)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(100, 100)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Splash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(500, 350)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Paypal)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Drag)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.Site_icon)
        Me.Controls.Add(Me.Twitter_icon)
        Me.Controls.Add(Me.Facebook_icon)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.StatusText)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label4)
        Me.Cursor = System.Windows.Forms.Cursors.AppStarting
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Splash"
        Me.Opacity = 0R
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quanotro URL Tools"
        CType(Me.Paypal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Drag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Site_icon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Twitter_icon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Facebook_icon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents StatusText As System.Windows.Forms.Label
    Friend WithEvents Progress As System.Windows.Forms.Timer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Facebook_icon As System.Windows.Forms.PictureBox
    Friend WithEvents Twitter_icon As System.Windows.Forms.PictureBox
    Friend WithEvents Site_icon As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents TimerUpdate1 As System.Windows.Forms.Timer
    Friend WithEvents FadeIn As System.Windows.Forms.Timer
    Friend WithEvents FadeOut As System.Windows.Forms.Timer
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents TimerUpdate2 As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Drag As System.Windows.Forms.PictureBox
    Friend WithEvents TestInet As System.ComponentModel.BackgroundWorker
    Friend WithEvents CekVersi As System.ComponentModel.BackgroundWorker
    Friend WithEvents Paypal As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
