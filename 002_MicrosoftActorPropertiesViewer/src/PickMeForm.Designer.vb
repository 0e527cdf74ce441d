<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PickMeForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PickMeForm))
        Me.FrontierRgnwndControl1 = New FrontierUtopia.FrontierRgnwndControl()
        Me.ActorDescriptionTextbox = New System.Windows.Forms.TextBox()
        Me.FrontierCircleButtonControl1 = New FrontierUtopia.FrontierCircleButtonControl()
        Me.FrontierPodiumControl1 = New FrontierUtopia.FrontierPodiumControl()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.NextBtn = New FrontierUtopia.FrontierCircleButtonControl()
        Me.BackBtn = New FrontierUtopia.FrontierCircleButtonControl()
        Me.FrontierLabelControl1 = New FrontierUtopia.FrontierLabelControl()
        Me.ActorPreview = New FrontierUtopia.FrontierActorControl()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FrontierRgnwndControl1
        '
        Me.FrontierRgnwndControl1.BackColor = System.Drawing.Color.Transparent
        Me.FrontierRgnwndControl1.BalloonBackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FrontierRgnwndControl1.BalloonBorderColor = System.Drawing.Color.Black
        Me.FrontierRgnwndControl1.BorderWidth = 1
        '
        '
        '
        Me.FrontierRgnwndControl1.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.FrontierRgnwndControl1.ContentPanel.Location = New System.Drawing.Point(19, 9)
        Me.FrontierRgnwndControl1.ContentPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.FrontierRgnwndControl1.ContentPanel.Name = ""
        Me.FrontierRgnwndControl1.ContentPanel.Size = New System.Drawing.Size(232, 126)
        Me.FrontierRgnwndControl1.ContentPanel.TabIndex = 0
        Me.FrontierRgnwndControl1.CornerRadius = 14
        Me.FrontierRgnwndControl1.DipBaseShift = 0
        Me.FrontierRgnwndControl1.DipBaseWidth = 16
        Me.FrontierRgnwndControl1.DipHeight = 10
        Me.FrontierRgnwndControl1.DipOffset = -50
        Me.FrontierRgnwndControl1.DipSide = FrontierUtopia.FrontierRgnwndControl.DipSideEnum.Left
        Me.FrontierRgnwndControl1.DipStyle = FrontierUtopia.FrontierRgnwndControl.DipStyleEnum.Right
        Me.FrontierRgnwndControl1.Location = New System.Drawing.Point(211, 16)
        Me.FrontierRgnwndControl1.Name = "FrontierRgnwndControl1"
        Me.FrontierRgnwndControl1.Padding = New System.Windows.Forms.Padding(19, 9, 9, 9)
        Me.FrontierRgnwndControl1.Size = New System.Drawing.Size(260, 144)
        Me.FrontierRgnwndControl1.TabIndex = 2
        '
        'ActorDescriptionTextbox
        '
        Me.ActorDescriptionTextbox.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ActorDescriptionTextbox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ActorDescriptionTextbox.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActorDescriptionTextbox.Location = New System.Drawing.Point(237, 31)
        Me.ActorDescriptionTextbox.Multiline = True
        Me.ActorDescriptionTextbox.Name = "ActorDescriptionTextbox"
        Me.ActorDescriptionTextbox.ReadOnly = True
        Me.ActorDescriptionTextbox.Size = New System.Drawing.Size(217, 112)
        Me.ActorDescriptionTextbox.TabIndex = 3
        '
        'FrontierCircleButtonControl1
        '
        Me.FrontierCircleButtonControl1.AnimationDelayMs = 25
        Me.FrontierCircleButtonControl1.BackColor = System.Drawing.Color.Transparent
        Me.FrontierCircleButtonControl1.BackgroundImage = My.Resources.Resources.PictureBox1
        Me.FrontierCircleButtonControl1.Caption = "Pick Me!"
        Me.FrontierCircleButtonControl1.EffectSound = FrontierUtopia.FrontierCircleButtonControl.EffectSoundOption.General
        Me.FrontierCircleButtonControl1.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrontierCircleButtonControl1.ForeColor = System.Drawing.Color.White
        Me.FrontierCircleButtonControl1.ImagePaddingLeft = 375
        Me.FrontierCircleButtonControl1.ImagePaddingRight = 8
        Me.FrontierCircleButtonControl1.Location = New System.Drawing.Point(-2, 212)
        Me.FrontierCircleButtonControl1.Name = "FrontierCircleButtonControl1"
        Me.FrontierCircleButtonControl1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrontierCircleButtonControl1.Size = New System.Drawing.Size(487, 31)
        Me.FrontierCircleButtonControl1.SnapBackColorToParent = True
        Me.FrontierCircleButtonControl1.SoundsEnabled = True
        Me.FrontierCircleButtonControl1.TabIndex = 4
        Me.FrontierCircleButtonControl1.TextPaddingBottom = 3
        Me.FrontierCircleButtonControl1.TextPaddingTop = 3
        Me.FrontierCircleButtonControl1.UseAliasedText = True
        '
        'FrontierPodiumControl1
        '
        Me.FrontierPodiumControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.FrontierPodiumControl1.ButtonHeightRatio = CType(0.55!, Single)
        Me.FrontierPodiumControl1.ButtonWidthRatio = CType(0.42!, Single)
        Me.FrontierPodiumControl1.ExitText = "EXIT"
        Me.FrontierPodiumControl1.Location = New System.Drawing.Point(13, 163)
        Me.FrontierPodiumControl1.LockHeightToRatio = False
        Me.FrontierPodiumControl1.MaxButtonSize = New System.Drawing.Size(160, 44)
        Me.FrontierPodiumControl1.MaxPodiumHeight = 90
        Me.FrontierPodiumControl1.MinButtonSize = New System.Drawing.Size(44, 16)
        Me.FrontierPodiumControl1.MinimumSize = New System.Drawing.Size(80, 24)
        Me.FrontierPodiumControl1.MinPodiumHeight = 24
        Me.FrontierPodiumControl1.Name = "FrontierPodiumControl1"
        Me.FrontierPodiumControl1.PadBottomRatio = CType(0.18!, Single)
        Me.FrontierPodiumControl1.PadRightRatio = CType(0.1!, Single)
        Me.FrontierPodiumControl1.PodiumBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.FrontierPodiumControl1.PodiumThicknessRatio = CType(0.22!, Single)
        Me.FrontierPodiumControl1.Size = New System.Drawing.Size(192, 32)
        Me.FrontierPodiumControl1.TabIndex = 5
        Me.FrontierPodiumControl1.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.PictureBox1
        Me.PictureBox1.Location = New System.Drawing.Point(-3, 214)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(518, 31)
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'NextBtn
        '
        Me.NextBtn.AnimationDelayMs = 25
        Me.NextBtn.BackColor = System.Drawing.Color.Transparent
        Me.NextBtn.BackgroundImage = CType(resources.GetObject("NextBtn.BackgroundImage"), System.Drawing.Image)
        Me.NextBtn.Caption = "Next"
        Me.NextBtn.EffectSound = FrontierUtopia.FrontierCircleButtonControl.EffectSoundOption.None
        Me.NextBtn.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NextBtn.ForeColor = System.Drawing.Color.White
        Me.NextBtn.ImagePaddingLeft = 6
        Me.NextBtn.ImagePaddingRight = 8
        Me.NextBtn.Location = New System.Drawing.Point(381, 173)
        Me.NextBtn.Name = "NextBtn"
        Me.NextBtn.Size = New System.Drawing.Size(104, 31)
        Me.NextBtn.SnapBackColorToParent = True
        Me.NextBtn.SoundsEnabled = True
        Me.NextBtn.TabIndex = 7
        Me.NextBtn.TextPaddingBottom = 3
        Me.NextBtn.TextPaddingTop = 3
        Me.NextBtn.UseAliasedText = True
        '
        'BackBtn
        '
        Me.BackBtn.AnimationDelayMs = 25
        Me.BackBtn.BackColor = System.Drawing.Color.Transparent
        Me.BackBtn.BackgroundImage = CType(resources.GetObject("BackBtn.BackgroundImage"), System.Drawing.Image)
        Me.BackBtn.Caption = "Back"
        Me.BackBtn.EffectSound = FrontierUtopia.FrontierCircleButtonControl.EffectSoundOption.None
        Me.BackBtn.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BackBtn.ForeColor = System.Drawing.Color.White
        Me.BackBtn.ImagePaddingLeft = 6
        Me.BackBtn.ImagePaddingRight = 8
        Me.BackBtn.Location = New System.Drawing.Point(285, 173)
        Me.BackBtn.Name = "BackBtn"
        Me.BackBtn.Size = New System.Drawing.Size(98, 31)
        Me.BackBtn.SnapBackColorToParent = True
        Me.BackBtn.SoundsEnabled = True
        Me.BackBtn.TabIndex = 8
        Me.BackBtn.TextPaddingBottom = 3
        Me.BackBtn.TextPaddingTop = 3
        Me.BackBtn.UseAliasedText = True
        '
        'FrontierLabelControl1
        '
        Me.FrontierLabelControl1.BackColor = System.Drawing.Color.Transparent
        Me.FrontierLabelControl1.BackgroundImage = My.Resources.Resources.PictureBox1
        Me.FrontierLabelControl1.Caption = ""
        Me.FrontierLabelControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrontierLabelControl1.ForeColor = System.Drawing.Color.White
        Me.FrontierLabelControl1.Location = New System.Drawing.Point(12, 212)
        Me.FrontierLabelControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FrontierLabelControl1.Name = "FrontierLabelControl1"
        Me.FrontierLabelControl1.Size = New System.Drawing.Size(145, 31)
        Me.FrontierLabelControl1.TabIndex = 9
        Me.FrontierLabelControl1.TabStop = False
        '
        'ActorPreview
        '
        Me.ActorPreview.Location = New System.Drawing.Point(12, 18)
        Me.ActorPreview.Name = "ActorPreview"
        Me.ActorPreview.Size = New System.Drawing.Size(192, 144)
        Me.ActorPreview.SourceFile = ""
        Me.ActorPreview.TabIndex = 0
        Me.ActorPreview.TransparencyColor = System.Drawing.Color.Empty
        '
        'PickMeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Maroon
        Me.BackgroundImage = My.Resources.Resources.BackgroundTest1
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(485, 241)
        Me.Controls.Add(Me.ActorPreview)
        Me.Controls.Add(Me.FrontierLabelControl1)
        Me.Controls.Add(Me.BackBtn)
        Me.Controls.Add(Me.NextBtn)
        Me.Controls.Add(Me.FrontierCircleButtonControl1)
        Me.Controls.Add(Me.FrontierPodiumControl1)
        Me.Controls.Add(Me.ActorDescriptionTextbox)
        Me.Controls.Add(Me.FrontierRgnwndControl1)
        Me.Controls.Add(Me.PictureBox1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PickMeForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Choose Your Guide"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FrontierRgnwndControl1 As FrontierUtopia.FrontierRgnwndControl
    Friend WithEvents ActorDescriptionTextbox As System.Windows.Forms.TextBox
    Friend WithEvents FrontierCircleButtonControl1 As FrontierUtopia.FrontierCircleButtonControl
    Friend WithEvents FrontierPodiumControl1 As FrontierUtopia.FrontierPodiumControl
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents NextBtn As FrontierUtopia.FrontierCircleButtonControl
    Friend WithEvents BackBtn As FrontierUtopia.FrontierCircleButtonControl
    Friend WithEvents FrontierLabelControl1 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents ActorPreview As FrontierUtopia.FrontierActorControl
End Class
