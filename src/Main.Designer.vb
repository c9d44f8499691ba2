<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.URL_box = New System.Windows.Forms.TextBox()
        Me.TipsText = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CustomBox = New System.Windows.Forms.TextBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ID_Box = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.API_Box = New System.Windows.Forms.TextBox()
        Me.API_link = New System.Windows.Forms.LinkLabel()
        Me.Service_Site_URL = New System.Windows.Forms.LinkLabel()
        Me.ProcessButton = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Result_Box = New System.Windows.Forms.TextBox()
        Me.Copy_Button = New System.Windows.Forms.Button()
        Me.ShareFB = New System.Windows.Forms.PictureBox()
        Me.ShareTW = New System.Windows.Forms.PictureBox()
        Me.ShareGP = New System.Windows.Forms.PictureBox()
        Me.ShareEM = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.SwitchMode = New System.Windows.Forms.Button()
        Me.Status_Text = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.AprilMopTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Shortener = New System.ComponentModel.BackgroundWorker()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        CType(Me.ShareFB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShareTW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShareGP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShareEM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 13)
        Me.Label1.TabIndex = 0
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(100, 12)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(220, 21)
        Me.ComboBox1.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(0, 13)
        Me.Label3.TabIndex = 2
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"http://", "https://"})
        Me.ComboBox2.Location = New System.Drawing.Point(100, 42)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(65, 21)
        Me.ComboBox2.TabIndex = 3
        '
        'URL_box
        '
        Me.URL_box.Location = New System.Drawing.Point(170, 42)
        Me.URL_box.Name = "URL_box"
        Me.URL_box.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.URL_box.Size = New System.Drawing.Size(150, 20)
        Me.URL_box.TabIndex = 4
        '
        'TipsText
        '
        Me.TipsText.AutoSize = True
        Me.TipsText.Location = New System.Drawing.Point(97, 86)
        Me.TipsText.Name = "TipsText"
        Me.TipsText.Size = New System.Drawing.Size(0, 13)
        Me.TipsText.TabIndex = 5
        Me.TipsText.Visible = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Enabled = False
        Me.CheckBox1.Location = New System.Drawing.Point(12, 106)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1.TabIndex = 6
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CustomBox
        '
        Me.CustomBox.Enabled = False
        Me.CustomBox.Location = New System.Drawing.Point(170, 104)
        Me.CustomBox.Name = "CustomBox"
        Me.CustomBox.Size = New System.Drawing.Size(150, 20)
        Me.CustomBox.TabIndex = 7
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Enabled = False
        Me.CheckBox2.Location = New System.Drawing.Point(12, 132)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2.TabIndex = 8
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 159)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(0, 13)
        Me.Label5.TabIndex = 9
        '
        'ID_Box
        '
        Me.ID_Box.Enabled = False
        Me.ID_Box.Location = New System.Drawing.Point(100, 156)
        Me.ID_Box.Name = "ID_Box"
        Me.ID_Box.Size = New System.Drawing.Size(220, 20)
        Me.ID_Box.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 185)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(0, 13)
        Me.Label4.TabIndex = 11
        '
        'API_Box
        '
        Me.API_Box.Enabled = False
        Me.API_Box.Location = New System.Drawing.Point(100, 182)
        Me.API_Box.Name = "API_Box"
        Me.API_Box.Size = New System.Drawing.Size(220, 20)
        Me.API_Box.TabIndex = 12
        '
        'API_link
        '
        Me.API_link.AutoSize = True
        Me.API_link.Location = New System.Drawing.Point(97, 207)
        Me.API_link.Name = "API_link"
        Me.API_link.Size = New System.Drawing.Size(0, 13)
        Me.API_link.TabIndex = 13
        Me.API_link.Visible = False
        '
        'Service_Site_URL
        '
        Me.Service_Site_URL.AutoSize = True
        Me.Service_Site_URL.Enabled = False
        Me.Service_Site_URL.Location = New System.Drawing.Point(220, 207)
        Me.Service_Site_URL.Name = "Service_Site_URL"
        Me.Service_Site_URL.Size = New System.Drawing.Size(0, 13)
        Me.Service_Site_URL.TabIndex = 14
        '
        'ProcessButton
        '
        Me.ProcessButton.Enabled = False
        Me.ProcessButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ProcessButton.Location = New System.Drawing.Point(100, 226)
        Me.ProcessButton.Name = "ProcessButton"
        Me.ProcessButton.Size = New System.Drawing.Size(220, 30)
        Me.ProcessButton.TabIndex = 15
        Me.ProcessButton.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 269)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(0, 13)
        Me.Label7.TabIndex = 16
        '
        'Result_Box
        '
        Me.Result_Box.Location = New System.Drawing.Point(100, 266)
        Me.Result_Box.Name = "Result_Box"
        Me.Result_Box.Multiline = True
        Me.Result_Box.ReadOnly = True
        Me.Result_Box.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Result_Box.Size = New System.Drawing.Size(220, 48)
        Me.Result_Box.TabIndex = 17
        '
        'Copy_Button
        '
        Me.Copy_Button.Location = New System.Drawing.Point(100, 320)
        Me.Copy_Button.Name = "Copy_Button"
        Me.Copy_Button.Size = New System.Drawing.Size(70, 24)
        Me.Copy_Button.TabIndex = 18
        Me.Copy_Button.UseVisualStyleBackColor = True
        '
        'ShareFB
        '
        Me.ShareFB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ShareFB.Image = My.Resources.Resources.fb_share
        Me.ShareFB.Location = New System.Drawing.Point(190, 320)
        Me.ShareFB.Name = "ShareFB"
        Me.ShareFB.Size = New System.Drawing.Size(24, 24)
        Me.ShareFB.TabIndex = 19
        Me.ShareFB.TabStop = False
        Me.ShareFB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ShareFB.Tag = "fb"
        '
        'ShareTW
        '
        Me.ShareTW.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ShareTW.Image = My.Resources.Resources.tw_share
        Me.ShareTW.Location = New System.Drawing.Point(222, 320)
        Me.ShareTW.Name = "ShareTW"
        Me.ShareTW.Size = New System.Drawing.Size(24, 24)
        Me.ShareTW.TabIndex = 20
        Me.ShareTW.TabStop = False
        Me.ShareTW.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ShareTW.Tag = "tw"
        '
        'ShareGP
        '
        Me.ShareGP.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ShareGP.Image = My.Resources.Resources.gp_share
        Me.ShareGP.Location = New System.Drawing.Point(254, 320)
        Me.ShareGP.Name = "ShareGP"
        Me.ShareGP.Size = New System.Drawing.Size(24, 24)
        Me.ShareGP.TabIndex = 21
        Me.ShareGP.TabStop = False
        Me.ShareGP.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ShareGP.Tag = "gp"
        '
        'ShareEM
        '
        Me.ShareEM.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ShareEM.Image = My.Resources.Resources.em_share
        Me.ShareEM.Location = New System.Drawing.Point(286, 320)
        Me.ShareEM.Name = "ShareEM"
        Me.ShareEM.Size = New System.Drawing.Size(24, 24)
        Me.ShareEM.TabIndex = 22
        Me.ShareEM.TabStop = False
        Me.ShareEM.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ShareEM.Tag = "em"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(345, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(0, 13)
        Me.Label6.TabIndex = 23
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(346, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(158, 158)
        Me.Label2.TabIndex = 24
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(345, 32)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(160, 160)
        Me.PictureBox1.TabIndex = 25
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(345, 198)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(78, 24)
        Me.Button6.TabIndex = 26
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Enabled = False
        Me.Button7.Location = New System.Drawing.Point(427, 198)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(78, 24)
        Me.Button7.TabIndex = 27
        Me.Button7.UseVisualStyleBackColor = True
        '
        'SwitchMode
        '
        Me.SwitchMode.Location = New System.Drawing.Point(345, 232)
        Me.SwitchMode.Name = "SwitchMode"
        Me.SwitchMode.Size = New System.Drawing.Size(160, 48)
        Me.SwitchMode.TabIndex = 28
        Me.SwitchMode.UseVisualStyleBackColor = True
        '
        'Status_Text
        '
        Me.Status_Text.AutoSize = True
        Me.Status_Text.Location = New System.Drawing.Point(12, 362)
        Me.Status_Text.Name = "Status_Text"
        Me.Status_Text.Size = New System.Drawing.Size(0, 13)
        Me.Status_Text.TabIndex = 29
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(300, 356)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(70, 24)
        Me.Button3.TabIndex = 30
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(375, 356)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(65, 24)
        Me.Button4.TabIndex = 31
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(445, 356)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(60, 24)
        Me.Button1.TabIndex = 32
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'AprilMopTimer
        '
        Me.AprilMopTimer.Interval = 30000
        '
        'Shortener
        '
        Me.Shortener.WorkerSupportsCancellation = True
        '
        'SaveFileDialog1
        '
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(520, 390)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.URL_box)
        Me.Controls.Add(Me.TipsText)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.CustomBox)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ID_Box)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.API_Box)
        Me.Controls.Add(Me.API_link)
        Me.Controls.Add(Me.Service_Site_URL)
        Me.Controls.Add(Me.ProcessButton)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Result_Box)
        Me.Controls.Add(Me.Copy_Button)
        Me.Controls.Add(Me.ShareFB)
        Me.Controls.Add(Me.ShareTW)
        Me.Controls.Add(Me.ShareGP)
        Me.Controls.Add(Me.ShareEM)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.SwitchMode)
        Me.Controls.Add(Me.Status_Text)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quanotro URL Tools"
        CType(Me.ShareFB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShareTW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShareGP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShareEM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents URL_box As System.Windows.Forms.TextBox
    Friend WithEvents TipsText As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CustomBox As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ID_Box As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents API_Box As System.Windows.Forms.TextBox
    Friend WithEvents API_link As System.Windows.Forms.LinkLabel
    Friend WithEvents Service_Site_URL As System.Windows.Forms.LinkLabel
    Friend WithEvents ProcessButton As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Result_Box As System.Windows.Forms.TextBox
    Friend WithEvents Copy_Button As System.Windows.Forms.Button
    Friend WithEvents ShareFB As System.Windows.Forms.PictureBox
    Friend WithEvents ShareTW As System.Windows.Forms.PictureBox
    Friend WithEvents ShareGP As System.Windows.Forms.PictureBox
    Friend WithEvents ShareEM As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents SwitchMode As System.Windows.Forms.Button
    Friend WithEvents Status_Text As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents AprilMopTimer As System.Windows.Forms.Timer
    Friend WithEvents Shortener As System.ComponentModel.BackgroundWorker
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
