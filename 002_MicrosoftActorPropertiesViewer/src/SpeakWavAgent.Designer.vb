<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SpeakWavAgent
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
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SpeakWavAgent))
            Me.GroupBox1 = New System.Windows.Forms.GroupBox()
            Me.PlayBtn = New System.Windows.Forms.Button()
            Me.OpenBtn = New System.Windows.Forms.Button()
            Me.ClearBtn = New System.Windows.Forms.Button()
            Me.SpeakBtn = New System.Windows.Forms.Button()
            Me.TextBox2 = New System.Windows.Forms.TextBox()
            Me.TextBox1 = New System.Windows.Forms.TextBox()
            Me.FrontierLabelControl2 = New FrontierUtopia.FrontierLabelControl()
            Me.FrontierLabelControl1 = New FrontierUtopia.FrontierLabelControl()
            Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
            Me.GroupBox2 = New System.Windows.Forms.GroupBox()
            Me.ClearYouTube = New System.Windows.Forms.Button()
            Me.SpeakYouTube = New System.Windows.Forms.Button()
            Me.BalloonTextboxYouTube = New System.Windows.Forms.TextBox()
            Me.YouTubeTextBox = New System.Windows.Forms.TextBox()
            Me.FrontierLabelControl3 = New FrontierUtopia.FrontierLabelControl()
            Me.FrontierLabelControl4 = New FrontierUtopia.FrontierLabelControl()
            Me.Button1 = New System.Windows.Forms.Button()
            Me.FrontierLabelControl5 = New FrontierUtopia.FrontierLabelControl()
            Me.GroupBox1.SuspendLayout()
            Me.GroupBox2.SuspendLayout()
            Me.SuspendLayout()
            '
            'GroupBox1
            '
            Me.GroupBox1.Controls.Add(Me.PlayBtn)
            Me.GroupBox1.Controls.Add(Me.OpenBtn)
            Me.GroupBox1.Controls.Add(Me.ClearBtn)
            Me.GroupBox1.Controls.Add(Me.SpeakBtn)
            Me.GroupBox1.Controls.Add(Me.TextBox2)
            Me.GroupBox1.Controls.Add(Me.TextBox1)
            Me.GroupBox1.Controls.Add(Me.FrontierLabelControl2)
            Me.GroupBox1.Controls.Add(Me.FrontierLabelControl1)
            Me.GroupBox1.Location = New System.Drawing.Point(6, 4)
            Me.GroupBox1.Name = "GroupBox1"
            Me.GroupBox1.Size = New System.Drawing.Size(242, 195)
            Me.GroupBox1.TabIndex = 0
            Me.GroupBox1.TabStop = False
            '
            'PlayBtn
            '
            Me.PlayBtn.Location = New System.Drawing.Point(205, 37)
            Me.PlayBtn.Name = "PlayBtn"
            Me.PlayBtn.Size = New System.Drawing.Size(28, 23)
            Me.PlayBtn.TabIndex = 7
            Me.PlayBtn.Text = "▶"
            Me.PlayBtn.UseVisualStyleBackColor = True
            '
            'OpenBtn
            '
            Me.OpenBtn.Image = My.Resources.Resources.OPEN
            Me.OpenBtn.Location = New System.Drawing.Point(176, 37)
            Me.OpenBtn.Name = "OpenBtn"
            Me.OpenBtn.Size = New System.Drawing.Size(28, 23)
            Me.OpenBtn.TabIndex = 6
            Me.OpenBtn.UseVisualStyleBackColor = True
            '
            'ClearBtn
            '
            Me.ClearBtn.Location = New System.Drawing.Point(80, 166)
            Me.ClearBtn.Name = "ClearBtn"
            Me.ClearBtn.Size = New System.Drawing.Size(75, 23)
            Me.ClearBtn.TabIndex = 5
            Me.ClearBtn.Text = "Clear"
            Me.ClearBtn.UseVisualStyleBackColor = True
            '
            'SpeakBtn
            '
            Me.SpeakBtn.Location = New System.Drawing.Point(161, 166)
            Me.SpeakBtn.Name = "SpeakBtn"
            Me.SpeakBtn.Size = New System.Drawing.Size(75, 23)
            Me.SpeakBtn.TabIndex = 4
            Me.SpeakBtn.Text = "Speak"
            Me.SpeakBtn.UseVisualStyleBackColor = True
            '
            'TextBox2
            '
            Me.TextBox2.Location = New System.Drawing.Point(6, 88)
            Me.TextBox2.Multiline = True
            Me.TextBox2.Name = "TextBox2"
            Me.TextBox2.Size = New System.Drawing.Size(228, 72)
            Me.TextBox2.TabIndex = 3
            '
            'TextBox1
            '
            Me.TextBox1.Location = New System.Drawing.Point(7, 39)
            Me.TextBox1.Multiline = True
            Me.TextBox1.Name = "TextBox1"
            Me.TextBox1.Size = New System.Drawing.Size(169, 20)
            Me.TextBox1.TabIndex = 2
            '
            'FrontierLabelControl2
            '
            Me.FrontierLabelControl2.BackColor = System.Drawing.Color.Transparent
            Me.FrontierLabelControl2.Caption = "Balloon text (optional)"
            Me.FrontierLabelControl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
            Me.FrontierLabelControl2.ForeColor = System.Drawing.Color.Black
            Me.FrontierLabelControl2.Location = New System.Drawing.Point(0, 62)
            Me.FrontierLabelControl2.Name = "FrontierLabelControl2"
            Me.FrontierLabelControl2.Size = New System.Drawing.Size(109, 20)
            Me.FrontierLabelControl2.TabIndex = 1
            Me.FrontierLabelControl2.TabStop = False
            Me.FrontierLabelControl2.Text = "Balloon text (optional)"
            '
            'FrontierLabelControl1
            '
            Me.FrontierLabelControl1.BackColor = System.Drawing.Color.Transparent
            Me.FrontierLabelControl1.Caption = "File"
            Me.FrontierLabelControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
            Me.FrontierLabelControl1.ForeColor = System.Drawing.Color.Black
            Me.FrontierLabelControl1.Location = New System.Drawing.Point(6, 12)
            Me.FrontierLabelControl1.Name = "FrontierLabelControl1"
            Me.FrontierLabelControl1.Size = New System.Drawing.Size(109, 20)
            Me.FrontierLabelControl1.TabIndex = 0
            Me.FrontierLabelControl1.TabStop = False
            Me.FrontierLabelControl1.Text = "File"
            '
            'OpenFileDialog1
            '
            Me.OpenFileDialog1.FileName = "OpenFileDialog1"
            '
            'GroupBox2
            '
            Me.GroupBox2.Controls.Add(Me.FrontierLabelControl5)
            Me.GroupBox2.Controls.Add(Me.Button1)
            Me.GroupBox2.Controls.Add(Me.ClearYouTube)
            Me.GroupBox2.Controls.Add(Me.SpeakYouTube)
            Me.GroupBox2.Controls.Add(Me.BalloonTextboxYouTube)
            Me.GroupBox2.Controls.Add(Me.YouTubeTextBox)
            Me.GroupBox2.Controls.Add(Me.FrontierLabelControl3)
            Me.GroupBox2.Controls.Add(Me.FrontierLabelControl4)
            Me.GroupBox2.Location = New System.Drawing.Point(254, 4)
            Me.GroupBox2.Name = "GroupBox2"
            Me.GroupBox2.Size = New System.Drawing.Size(242, 195)
            Me.GroupBox2.TabIndex = 8
            Me.GroupBox2.TabStop = False
            '
            'ClearYouTube
            '
            Me.ClearYouTube.Location = New System.Drawing.Point(79, 166)
            Me.ClearYouTube.Name = "ClearYouTube"
            Me.ClearYouTube.Size = New System.Drawing.Size(75, 23)
            Me.ClearYouTube.TabIndex = 5
            Me.ClearYouTube.Text = "Clear"
            Me.ClearYouTube.UseVisualStyleBackColor = True
            '
            'SpeakYouTube
            '
            Me.SpeakYouTube.Location = New System.Drawing.Point(158, 166)
            Me.SpeakYouTube.Name = "SpeakYouTube"
            Me.SpeakYouTube.Size = New System.Drawing.Size(75, 23)
            Me.SpeakYouTube.TabIndex = 4
            Me.SpeakYouTube.Text = "Speak"
            Me.SpeakYouTube.UseVisualStyleBackColor = True
            '
            'BalloonTextboxYouTube
            '
            Me.BalloonTextboxYouTube.Location = New System.Drawing.Point(6, 88)
            Me.BalloonTextboxYouTube.Multiline = True
            Me.BalloonTextboxYouTube.Name = "BalloonTextboxYouTube"
            Me.BalloonTextboxYouTube.Size = New System.Drawing.Size(228, 56)
            Me.BalloonTextboxYouTube.TabIndex = 3
            '
            'YouTubeTextBox
            '
            Me.YouTubeTextBox.Location = New System.Drawing.Point(7, 39)
            Me.YouTubeTextBox.Multiline = True
            Me.YouTubeTextBox.Name = "YouTubeTextBox"
            Me.YouTubeTextBox.Size = New System.Drawing.Size(226, 20)
            Me.YouTubeTextBox.TabIndex = 2
            '
            'FrontierLabelControl3
            '
            Me.FrontierLabelControl3.BackColor = System.Drawing.Color.Transparent
            Me.FrontierLabelControl3.Caption = "Balloon text (optional)"
            Me.FrontierLabelControl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
            Me.FrontierLabelControl3.ForeColor = System.Drawing.Color.Black
            Me.FrontierLabelControl3.Location = New System.Drawing.Point(0, 62)
            Me.FrontierLabelControl3.Name = "FrontierLabelControl3"
            Me.FrontierLabelControl3.Size = New System.Drawing.Size(109, 20)
            Me.FrontierLabelControl3.TabIndex = 1
            Me.FrontierLabelControl3.TabStop = False
            Me.FrontierLabelControl3.Text = "Balloon text (optional)"
            '
            'FrontierLabelControl4
            '
            Me.FrontierLabelControl4.BackColor = System.Drawing.Color.Transparent
            Me.FrontierLabelControl4.Caption = "YouTube Video link"
            Me.FrontierLabelControl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
            Me.FrontierLabelControl4.ForeColor = System.Drawing.Color.Black
            Me.FrontierLabelControl4.Location = New System.Drawing.Point(6, 12)
            Me.FrontierLabelControl4.Name = "FrontierLabelControl4"
            Me.FrontierLabelControl4.Size = New System.Drawing.Size(120, 20)
            Me.FrontierLabelControl4.TabIndex = 0
            Me.FrontierLabelControl4.TabStop = False
            Me.FrontierLabelControl4.Text = "YouTube Video link"
            '
            'Button1
            '
            Me.Button1.Location = New System.Drawing.Point(6, 166)
            Me.Button1.Name = "Button1"
            Me.Button1.Size = New System.Drawing.Size(72, 23)
            Me.Button1.TabIndex = 6
            Me.Button1.Text = "License"
            Me.Button1.UseVisualStyleBackColor = True
            '
            'FrontierLabelControl5
            '
            Me.FrontierLabelControl5.BackColor = System.Drawing.Color.Transparent
            Me.FrontierLabelControl5.Caption = "Powered by yt-dlp and FFMPEG (license below)!"
            Me.FrontierLabelControl5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
            Me.FrontierLabelControl5.ForeColor = System.Drawing.Color.Black
            Me.FrontierLabelControl5.Location = New System.Drawing.Point(8, 146)
            Me.FrontierLabelControl5.Name = "FrontierLabelControl5"
            Me.FrontierLabelControl5.Size = New System.Drawing.Size(226, 20)
            Me.FrontierLabelControl5.TabIndex = 7
            Me.FrontierLabelControl5.TabStop = False
            Me.FrontierLabelControl5.Text = "Powered by yt-dlp and FFMPEG (license below)!"
            '
            'SpeakWavAgent
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(503, 206)
            Me.Controls.Add(Me.GroupBox2)
            Me.Controls.Add(Me.GroupBox1)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
            Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
            Me.MaximizeBox = False
            Me.MinimumSize = New System.Drawing.Size(273, 245)
            Me.Name = "SpeakWavAgent"
            Me.Text = "Speak WAV (Agent)"
            Me.GroupBox1.ResumeLayout(False)
            Me.GroupBox1.PerformLayout()
            Me.GroupBox2.ResumeLayout(False)
            Me.GroupBox2.PerformLayout()
            Me.ResumeLayout(False)

        End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents FrontierLabelControl2 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierLabelControl1 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ClearBtn As System.Windows.Forms.Button
    Friend WithEvents SpeakBtn As System.Windows.Forms.Button
    Friend WithEvents PlayBtn As System.Windows.Forms.Button
    Friend WithEvents OpenBtn As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ClearYouTube As System.Windows.Forms.Button
    Friend WithEvents SpeakYouTube As System.Windows.Forms.Button
    Friend WithEvents BalloonTextboxYouTube As System.Windows.Forms.TextBox
    Friend WithEvents YouTubeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FrontierLabelControl3 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierLabelControl4 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents FrontierLabelControl5 As FrontierUtopia.FrontierLabelControl
End Class
