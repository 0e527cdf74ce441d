<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Graveyard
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
        Me.FrontierPodiumControl1 = New FrontierUtopia.FrontierPodiumControl()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.FrontierActorControl1 = New FrontierUtopia.FrontierActorControl()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.FrontierCircleButtonControl3 = New FrontierUtopia.FrontierCircleButtonControl()
        Me.FrontierCircleButtonControl2 = New FrontierUtopia.FrontierCircleButtonControl()
        Me.FrontierLabelControl5 = New FrontierUtopia.FrontierLabelControl()
        Me.FrontierRgnwndControl3 = New FrontierUtopia.FrontierRgnwndControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.FrontierBigOfficeButtonControl1 = New FrontierUtopia.FrontierBigOfficeButtonControl()
        Me.FrontierLabelControl4 = New FrontierUtopia.FrontierLabelControl()
        Me.FrontierOfficeButtonControl4 = New FrontierUtopia.FrontierOfficeButtonControl()
        Me.FrontierOfficeButtonControl1 = New FrontierUtopia.FrontierOfficeButtonControl()
        Me.FrontierOfficeButtonControl3 = New FrontierUtopia.FrontierOfficeButtonControl()
        Me.FrontierOfficeButtonControl2 = New FrontierUtopia.FrontierOfficeButtonControl()
        Me.FrontierRgnwndControl2 = New FrontierUtopia.FrontierRgnwndControl()
        Me.FrontierLabelControl3 = New FrontierUtopia.FrontierLabelControl()
        Me.FrontierLabelControl2 = New FrontierUtopia.FrontierLabelControl()
        Me.FrontierCircleButtonControl1 = New FrontierUtopia.FrontierCircleButtonControl()
        Me.FrontierLabelControl1 = New FrontierUtopia.FrontierLabelControl()
        Me.FrontierRgnwndControl1 = New FrontierUtopia.FrontierRgnwndControl()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.FrontierRgnwndControl3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.FrontierRgnwndControl2.SuspendLayout()
        Me.FrontierRgnwndControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FrontierPodiumControl1
        '
        Me.FrontierPodiumControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FrontierPodiumControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.FrontierPodiumControl1.ButtonHeightRatio = 0.55!
        Me.FrontierPodiumControl1.ButtonWidthRatio = 0.42!
        Me.FrontierPodiumControl1.ExitText = "EXIT"
        Me.FrontierPodiumControl1.Location = New System.Drawing.Point(435, 376)
        Me.FrontierPodiumControl1.LockHeightToRatio = False
        Me.FrontierPodiumControl1.MaxButtonSize = New System.Drawing.Size(160, 44)
        Me.FrontierPodiumControl1.MaxPodiumHeight = 90
        Me.FrontierPodiumControl1.MinButtonSize = New System.Drawing.Size(44, 16)
        Me.FrontierPodiumControl1.MinimumSize = New System.Drawing.Size(80, 24)
        Me.FrontierPodiumControl1.MinPodiumHeight = 24
        Me.FrontierPodiumControl1.Name = "FrontierPodiumControl1"
        Me.FrontierPodiumControl1.PadBottomRatio = 0.18!
        Me.FrontierPodiumControl1.PadRightRatio = 0.09999999!
        Me.FrontierPodiumControl1.PodiumBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.FrontierPodiumControl1.PodiumThicknessRatio = 0.22!
        Me.FrontierPodiumControl1.Size = New System.Drawing.Size(192, 32)
        Me.FrontierPodiumControl1.TabIndex = 34
        Me.FrontierPodiumControl1.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.FrontierActorControl1)
        Me.Panel4.Location = New System.Drawing.Point(434, 232)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(194, 147)
        Me.Panel4.TabIndex = 42
        '
        'FrontierActorControl1
        '
        Me.FrontierActorControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FrontierActorControl1.DragEnabled = False
        Me.FrontierActorControl1.Location = New System.Drawing.Point(2, 0)
        Me.FrontierActorControl1.Name = "FrontierActorControl1"
        Me.FrontierActorControl1.OptionalSAPI4 = False
        Me.FrontierActorControl1.Sapi4DefaultModeGuid = ""
        Me.FrontierActorControl1.Size = New System.Drawing.Size(192, 144)
        Me.FrontierActorControl1.SourceFile = "TMAFE_BETA.ACT"
        Me.FrontierActorControl1.TabIndex = 12
        Me.FrontierActorControl1.TransparencyColor = System.Drawing.Color.Empty
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.FrontierCircleButtonControl3)
        Me.Panel3.Controls.Add(Me.FrontierCircleButtonControl2)
        Me.Panel3.Controls.Add(Me.FrontierLabelControl5)
        Me.Panel3.Controls.Add(Me.FrontierRgnwndControl3)
        Me.Panel3.Location = New System.Drawing.Point(173, 307)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(264, 100)
        Me.Panel3.TabIndex = 41
        Me.Panel3.Visible = False
        '
        'FrontierCircleButtonControl3
        '
        Me.FrontierCircleButtonControl3.AnimationDelayMs = 25
        Me.FrontierCircleButtonControl3.AutoSizeHeightToText = False
        Me.FrontierCircleButtonControl3.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FrontierCircleButtonControl3.Caption = "No"
        Me.FrontierCircleButtonControl3.EffectSound = FrontierUtopia.FrontierCircleButtonControl.EffectSoundOption.Other
        Me.FrontierCircleButtonControl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrontierCircleButtonControl3.ForeColor = System.Drawing.Color.Black
        Me.FrontierCircleButtonControl3.ImagePaddingLeft = 6
        Me.FrontierCircleButtonControl3.ImagePaddingRight = 8
        Me.FrontierCircleButtonControl3.Location = New System.Drawing.Point(119, 50)
        Me.FrontierCircleButtonControl3.Name = "FrontierCircleButtonControl3"
        Me.FrontierCircleButtonControl3.Size = New System.Drawing.Size(92, 31)
        Me.FrontierCircleButtonControl3.SnapBackColorToParent = True
        Me.FrontierCircleButtonControl3.SoundsEnabled = True
        Me.FrontierCircleButtonControl3.TabIndex = 31
        Me.FrontierCircleButtonControl3.TextPaddingBottom = 3
        Me.FrontierCircleButtonControl3.TextPaddingTop = 3
        Me.FrontierCircleButtonControl3.UseAliasedText = True
        Me.FrontierCircleButtonControl3.WordWrap = True
        '
        'FrontierCircleButtonControl2
        '
        Me.FrontierCircleButtonControl2.AnimationDelayMs = 25
        Me.FrontierCircleButtonControl2.AutoSizeHeightToText = False
        Me.FrontierCircleButtonControl2.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FrontierCircleButtonControl2.Caption = "Yes"
        Me.FrontierCircleButtonControl2.EffectSound = FrontierUtopia.FrontierCircleButtonControl.EffectSoundOption.Positive
        Me.FrontierCircleButtonControl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrontierCircleButtonControl2.ForeColor = System.Drawing.Color.Black
        Me.FrontierCircleButtonControl2.ImagePaddingLeft = 6
        Me.FrontierCircleButtonControl2.ImagePaddingRight = 8
        Me.FrontierCircleButtonControl2.Location = New System.Drawing.Point(14, 50)
        Me.FrontierCircleButtonControl2.Name = "FrontierCircleButtonControl2"
        Me.FrontierCircleButtonControl2.Size = New System.Drawing.Size(99, 31)
        Me.FrontierCircleButtonControl2.SnapBackColorToParent = True
        Me.FrontierCircleButtonControl2.SoundsEnabled = True
        Me.FrontierCircleButtonControl2.TabIndex = 30
        Me.FrontierCircleButtonControl2.TextPaddingBottom = 3
        Me.FrontierCircleButtonControl2.TextPaddingTop = 3
        Me.FrontierCircleButtonControl2.UseAliasedText = True
        Me.FrontierCircleButtonControl2.WordWrap = True
        '
        'FrontierLabelControl5
        '
        Me.FrontierLabelControl5.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FrontierLabelControl5.Caption = "Are you sure you want to close the guide?"
        Me.FrontierLabelControl5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrontierLabelControl5.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl5.Location = New System.Drawing.Point(4, 19)
        Me.FrontierLabelControl5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.FrontierLabelControl5.Name = "FrontierLabelControl5"
        Me.FrontierLabelControl5.Size = New System.Drawing.Size(244, 20)
        Me.FrontierLabelControl5.TabIndex = 29
        Me.FrontierLabelControl5.TabStop = False
        Me.FrontierLabelControl5.Text = "Are you sure you want to close the guide?"
        '
        'FrontierRgnwndControl3
        '
        Me.FrontierRgnwndControl3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FrontierRgnwndControl3.BackColor = System.Drawing.Color.Transparent
        Me.FrontierRgnwndControl3.BalloonBackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FrontierRgnwndControl3.BalloonBorderColor = System.Drawing.Color.Black
        Me.FrontierRgnwndControl3.BorderWidth = 1
        '
        'FrontierRgnwndControl3.ContentPanel
        '
        Me.FrontierRgnwndControl3.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.FrontierRgnwndControl3.ContentPanel.Location = New System.Drawing.Point(9, 9)
        Me.FrontierRgnwndControl3.ContentPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.FrontierRgnwndControl3.ContentPanel.Name = "ContentPanel"
        Me.FrontierRgnwndControl3.ContentPanel.Size = New System.Drawing.Size(232, 80)
        Me.FrontierRgnwndControl3.ContentPanel.TabIndex = 0
        Me.FrontierRgnwndControl3.CornerRadius = 14
        Me.FrontierRgnwndControl3.DipBaseShift = 0
        Me.FrontierRgnwndControl3.DipBaseWidth = 16
        Me.FrontierRgnwndControl3.DipHeight = 10
        Me.FrontierRgnwndControl3.DipOffset = 30
        Me.FrontierRgnwndControl3.DipSide = FrontierUtopia.FrontierRgnwndControl.DipSideEnum.Top
        Me.FrontierRgnwndControl3.DipStyle = FrontierUtopia.FrontierRgnwndControl.DipStyleEnum.Triangle
        Me.FrontierRgnwndControl3.Location = New System.Drawing.Point(2, 2)
        Me.FrontierRgnwndControl3.Name = "FrontierRgnwndControl3"
        Me.FrontierRgnwndControl3.Padding = New System.Windows.Forms.Padding(9, 9, 19, 9)
        Me.FrontierRgnwndControl3.Size = New System.Drawing.Size(260, 98)
        Me.FrontierRgnwndControl3.TabIndex = 28
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.FrontierBigOfficeButtonControl1)
        Me.Panel2.Controls.Add(Me.FrontierLabelControl4)
        Me.Panel2.Controls.Add(Me.FrontierOfficeButtonControl4)
        Me.Panel2.Controls.Add(Me.FrontierOfficeButtonControl1)
        Me.Panel2.Controls.Add(Me.FrontierOfficeButtonControl3)
        Me.Panel2.Controls.Add(Me.FrontierOfficeButtonControl2)
        Me.Panel2.Controls.Add(Me.FrontierRgnwndControl2)
        Me.Panel2.Location = New System.Drawing.Point(366, 43)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(262, 189)
        Me.Panel2.TabIndex = 40
        Me.Panel2.Visible = False
        '
        'FrontierBigOfficeButtonControl1
        '
        Me.FrontierBigOfficeButtonControl1.AnimationDelayMs = 18
        Me.FrontierBigOfficeButtonControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FrontierBigOfficeButtonControl1.Caption = "Cancel"
        Me.FrontierBigOfficeButtonControl1.DrawFocusRect = True
        Me.FrontierBigOfficeButtonControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrontierBigOfficeButtonControl1.ForeColor = System.Drawing.Color.Black
        Me.FrontierBigOfficeButtonControl1.Location = New System.Drawing.Point(48, 137)
        Me.FrontierBigOfficeButtonControl1.Name = "FrontierBigOfficeButtonControl1"
        Me.FrontierBigOfficeButtonControl1.Size = New System.Drawing.Size(163, 31)
        Me.FrontierBigOfficeButtonControl1.SnapBackColorToParent = True
        Me.FrontierBigOfficeButtonControl1.TabIndex = 25
        Me.FrontierBigOfficeButtonControl1.TextOffsetY = 0
        Me.FrontierBigOfficeButtonControl1.TextPaddingLeft = 10
        Me.FrontierBigOfficeButtonControl1.TextPaddingRight = 10
        Me.FrontierBigOfficeButtonControl1.UseAliasedText = True
        '
        'FrontierLabelControl4
        '
        Me.FrontierLabelControl4.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FrontierLabelControl4.Caption = "What would you like to do?"
        Me.FrontierLabelControl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrontierLabelControl4.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl4.Location = New System.Drawing.Point(12, 10)
        Me.FrontierLabelControl4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.FrontierLabelControl4.Name = "FrontierLabelControl4"
        Me.FrontierLabelControl4.Size = New System.Drawing.Size(187, 20)
        Me.FrontierLabelControl4.TabIndex = 20
        Me.FrontierLabelControl4.TabStop = False
        Me.FrontierLabelControl4.Text = "What would you like to do?"
        '
        'FrontierOfficeButtonControl4
        '
        Me.FrontierOfficeButtonControl4.AnimationDelayMs = 18
        Me.FrontierOfficeButtonControl4.AutoSizeHeightToText = False
        Me.FrontierOfficeButtonControl4.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FrontierOfficeButtonControl4.Caption = "Change assistant..."
        Me.FrontierOfficeButtonControl4.DrawFocusRect = True
        Me.FrontierOfficeButtonControl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrontierOfficeButtonControl4.ForeColor = System.Drawing.Color.Black
        Me.FrontierOfficeButtonControl4.ImagePaddingLeft = 6
        Me.FrontierOfficeButtonControl4.ImagePaddingRight = 8
        Me.FrontierOfficeButtonControl4.Location = New System.Drawing.Point(12, 111)
        Me.FrontierOfficeButtonControl4.MinimumSize = New System.Drawing.Size(64, 26)
        Me.FrontierOfficeButtonControl4.Name = "FrontierOfficeButtonControl4"
        Me.FrontierOfficeButtonControl4.Size = New System.Drawing.Size(231, 26)
        Me.FrontierOfficeButtonControl4.SnapBackColorToParent = True
        Me.FrontierOfficeButtonControl4.TabIndex = 24
        Me.FrontierOfficeButtonControl4.TextPaddingBottom = 3
        Me.FrontierOfficeButtonControl4.TextPaddingTop = 3
        Me.FrontierOfficeButtonControl4.UseAliasedText = True
        Me.FrontierOfficeButtonControl4.WordWrap = True
        '
        'FrontierOfficeButtonControl1
        '
        Me.FrontierOfficeButtonControl1.AnimationDelayMs = 18
        Me.FrontierOfficeButtonControl1.AutoSizeHeightToText = False
        Me.FrontierOfficeButtonControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FrontierOfficeButtonControl1.Caption = "Open a script..."
        Me.FrontierOfficeButtonControl1.DrawFocusRect = True
        Me.FrontierOfficeButtonControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrontierOfficeButtonControl1.ForeColor = System.Drawing.Color.Black
        Me.FrontierOfficeButtonControl1.ImagePaddingLeft = 6
        Me.FrontierOfficeButtonControl1.ImagePaddingRight = 8
        Me.FrontierOfficeButtonControl1.Location = New System.Drawing.Point(12, 34)
        Me.FrontierOfficeButtonControl1.MinimumSize = New System.Drawing.Size(64, 26)
        Me.FrontierOfficeButtonControl1.Name = "FrontierOfficeButtonControl1"
        Me.FrontierOfficeButtonControl1.Size = New System.Drawing.Size(231, 26)
        Me.FrontierOfficeButtonControl1.SnapBackColorToParent = True
        Me.FrontierOfficeButtonControl1.TabIndex = 21
        Me.FrontierOfficeButtonControl1.TextPaddingBottom = 3
        Me.FrontierOfficeButtonControl1.TextPaddingTop = 3
        Me.FrontierOfficeButtonControl1.UseAliasedText = True
        Me.FrontierOfficeButtonControl1.WordWrap = True
        '
        'FrontierOfficeButtonControl3
        '
        Me.FrontierOfficeButtonControl3.AnimationDelayMs = 18
        Me.FrontierOfficeButtonControl3.AutoSizeHeightToText = False
        Me.FrontierOfficeButtonControl3.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FrontierOfficeButtonControl3.Caption = "Check for updates..."
        Me.FrontierOfficeButtonControl3.DrawFocusRect = True
        Me.FrontierOfficeButtonControl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrontierOfficeButtonControl3.ForeColor = System.Drawing.Color.Black
        Me.FrontierOfficeButtonControl3.ImagePaddingLeft = 6
        Me.FrontierOfficeButtonControl3.ImagePaddingRight = 8
        Me.FrontierOfficeButtonControl3.Location = New System.Drawing.Point(12, 85)
        Me.FrontierOfficeButtonControl3.MinimumSize = New System.Drawing.Size(64, 26)
        Me.FrontierOfficeButtonControl3.Name = "FrontierOfficeButtonControl3"
        Me.FrontierOfficeButtonControl3.Size = New System.Drawing.Size(231, 26)
        Me.FrontierOfficeButtonControl3.SnapBackColorToParent = True
        Me.FrontierOfficeButtonControl3.TabIndex = 23
        Me.FrontierOfficeButtonControl3.TextPaddingBottom = 3
        Me.FrontierOfficeButtonControl3.TextPaddingTop = 3
        Me.FrontierOfficeButtonControl3.UseAliasedText = True
        Me.FrontierOfficeButtonControl3.WordWrap = True
        '
        'FrontierOfficeButtonControl2
        '
        Me.FrontierOfficeButtonControl2.AnimationDelayMs = 18
        Me.FrontierOfficeButtonControl2.AutoSizeHeightToText = False
        Me.FrontierOfficeButtonControl2.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FrontierOfficeButtonControl2.Caption = "Open a properties window..."
        Me.FrontierOfficeButtonControl2.DrawFocusRect = True
        Me.FrontierOfficeButtonControl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrontierOfficeButtonControl2.ForeColor = System.Drawing.Color.Black
        Me.FrontierOfficeButtonControl2.ImagePaddingLeft = 6
        Me.FrontierOfficeButtonControl2.ImagePaddingRight = 8
        Me.FrontierOfficeButtonControl2.Location = New System.Drawing.Point(12, 58)
        Me.FrontierOfficeButtonControl2.MinimumSize = New System.Drawing.Size(64, 26)
        Me.FrontierOfficeButtonControl2.Name = "FrontierOfficeButtonControl2"
        Me.FrontierOfficeButtonControl2.Size = New System.Drawing.Size(231, 26)
        Me.FrontierOfficeButtonControl2.SnapBackColorToParent = True
        Me.FrontierOfficeButtonControl2.TabIndex = 22
        Me.FrontierOfficeButtonControl2.TextPaddingBottom = 3
        Me.FrontierOfficeButtonControl2.TextPaddingTop = 3
        Me.FrontierOfficeButtonControl2.UseAliasedText = True
        Me.FrontierOfficeButtonControl2.WordWrap = True
        '
        'FrontierRgnwndControl2
        '
        Me.FrontierRgnwndControl2.BackColor = System.Drawing.Color.Transparent
        Me.FrontierRgnwndControl2.BalloonBackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FrontierRgnwndControl2.BalloonBorderColor = System.Drawing.Color.Black
        Me.FrontierRgnwndControl2.BorderWidth = 1
        '
        'FrontierRgnwndControl2.ContentPanel
        '
        Me.FrontierRgnwndControl2.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.FrontierRgnwndControl2.ContentPanel.Location = New System.Drawing.Point(9, 9)
        Me.FrontierRgnwndControl2.ContentPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.FrontierRgnwndControl2.ContentPanel.Name = "ContentPanel"
        Me.FrontierRgnwndControl2.ContentPanel.Size = New System.Drawing.Size(242, 159)
        Me.FrontierRgnwndControl2.ContentPanel.TabIndex = 0
        Me.FrontierRgnwndControl2.CornerRadius = 14
        Me.FrontierRgnwndControl2.DipBaseShift = -8
        Me.FrontierRgnwndControl2.DipBaseWidth = 16
        Me.FrontierRgnwndControl2.DipHeight = 10
        Me.FrontierRgnwndControl2.DipOffset = 0
        Me.FrontierRgnwndControl2.DipSide = FrontierUtopia.FrontierRgnwndControl.DipSideEnum.Right
        Me.FrontierRgnwndControl2.DipStyle = FrontierUtopia.FrontierRgnwndControl.DipStyleEnum.Triangle
        Me.FrontierRgnwndControl2.Location = New System.Drawing.Point(0, 0)
        Me.FrontierRgnwndControl2.Name = "FrontierRgnwndControl2"
        Me.FrontierRgnwndControl2.Padding = New System.Windows.Forms.Padding(9, 9, 9, 19)
        Me.FrontierRgnwndControl2.Size = New System.Drawing.Size(260, 187)
        Me.FrontierRgnwndControl2.TabIndex = 19
        '
        'FrontierLabelControl3
        '
        Me.FrontierLabelControl3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FrontierLabelControl3.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FrontierLabelControl3.Caption = "are in beta, expect some bugs!"
        Me.FrontierLabelControl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrontierLabelControl3.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl3.Location = New System.Drawing.Point(384, 161)
        Me.FrontierLabelControl3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.FrontierLabelControl3.Name = "FrontierLabelControl3"
        Me.FrontierLabelControl3.Size = New System.Drawing.Size(230, 20)
        Me.FrontierLabelControl3.TabIndex = 39
        Me.FrontierLabelControl3.TabStop = False
        Me.FrontierLabelControl3.Text = "are in beta, expect some bugs!"
        '
        'FrontierLabelControl2
        '
        Me.FrontierLabelControl2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FrontierLabelControl2.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FrontierLabelControl2.Caption = "Frontier Actor (and the Toolkit itself)"
        Me.FrontierLabelControl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrontierLabelControl2.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl2.Location = New System.Drawing.Point(385, 142)
        Me.FrontierLabelControl2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.FrontierLabelControl2.Name = "FrontierLabelControl2"
        Me.FrontierLabelControl2.Size = New System.Drawing.Size(230, 20)
        Me.FrontierLabelControl2.TabIndex = 38
        Me.FrontierLabelControl2.TabStop = False
        Me.FrontierLabelControl2.Text = "Frontier Actor (and the Toolkit itself)"
        '
        'FrontierCircleButtonControl1
        '
        Me.FrontierCircleButtonControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FrontierCircleButtonControl1.AnimationDelayMs = 25
        Me.FrontierCircleButtonControl1.AutoSizeHeightToText = False
        Me.FrontierCircleButtonControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FrontierCircleButtonControl1.Caption = "Okay!"
        Me.FrontierCircleButtonControl1.EffectSound = FrontierUtopia.FrontierCircleButtonControl.EffectSoundOption.Positive
        Me.FrontierCircleButtonControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrontierCircleButtonControl1.ForeColor = System.Drawing.Color.Black
        Me.FrontierCircleButtonControl1.ImagePaddingLeft = 6
        Me.FrontierCircleButtonControl1.ImagePaddingRight = 8
        Me.FrontierCircleButtonControl1.Location = New System.Drawing.Point(454, 183)
        Me.FrontierCircleButtonControl1.Name = "FrontierCircleButtonControl1"
        Me.FrontierCircleButtonControl1.Size = New System.Drawing.Size(104, 31)
        Me.FrontierCircleButtonControl1.SnapBackColorToParent = True
        Me.FrontierCircleButtonControl1.SoundsEnabled = True
        Me.FrontierCircleButtonControl1.TabIndex = 37
        Me.FrontierCircleButtonControl1.TextPaddingBottom = 3
        Me.FrontierCircleButtonControl1.TextPaddingTop = 3
        Me.FrontierCircleButtonControl1.UseAliasedText = True
        Me.FrontierCircleButtonControl1.WordWrap = True
        '
        'FrontierLabelControl1
        '
        Me.FrontierLabelControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FrontierLabelControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FrontierLabelControl1.Caption = "Welcome to the Actor Toolkit! As"
        Me.FrontierLabelControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrontierLabelControl1.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl1.Location = New System.Drawing.Point(385, 122)
        Me.FrontierLabelControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.FrontierLabelControl1.Name = "FrontierLabelControl1"
        Me.FrontierLabelControl1.Size = New System.Drawing.Size(230, 20)
        Me.FrontierLabelControl1.TabIndex = 36
        Me.FrontierLabelControl1.TabStop = False
        Me.FrontierLabelControl1.Text = "Welcome to the Actor Toolkit! As"
        '
        'FrontierRgnwndControl1
        '
        Me.FrontierRgnwndControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FrontierRgnwndControl1.BackColor = System.Drawing.Color.Transparent
        Me.FrontierRgnwndControl1.BalloonBackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FrontierRgnwndControl1.BalloonBorderColor = System.Drawing.Color.Black
        Me.FrontierRgnwndControl1.BorderWidth = 1
        '
        'FrontierRgnwndControl1.ContentPanel
        '
        Me.FrontierRgnwndControl1.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.FrontierRgnwndControl1.ContentPanel.Location = New System.Drawing.Point(9, 9)
        Me.FrontierRgnwndControl1.ContentPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.FrontierRgnwndControl1.ContentPanel.Name = "ContentPanel"
        Me.FrontierRgnwndControl1.ContentPanel.Size = New System.Drawing.Size(235, 92)
        Me.FrontierRgnwndControl1.ContentPanel.TabIndex = 0
        Me.FrontierRgnwndControl1.CornerRadius = 14
        Me.FrontierRgnwndControl1.DipBaseShift = -8
        Me.FrontierRgnwndControl1.DipBaseWidth = 16
        Me.FrontierRgnwndControl1.DipHeight = 10
        Me.FrontierRgnwndControl1.DipOffset = 0
        Me.FrontierRgnwndControl1.DipSide = FrontierUtopia.FrontierRgnwndControl.DipSideEnum.Right
        Me.FrontierRgnwndControl1.DipStyle = FrontierUtopia.FrontierRgnwndControl.DipStyleEnum.Triangle
        Me.FrontierRgnwndControl1.Location = New System.Drawing.Point(374, 110)
        Me.FrontierRgnwndControl1.Name = "FrontierRgnwndControl1"
        Me.FrontierRgnwndControl1.Padding = New System.Windows.Forms.Padding(9, 9, 9, 19)
        Me.FrontierRgnwndControl1.Size = New System.Drawing.Size(253, 120)
        Me.FrontierRgnwndControl1.TabIndex = 35
        '
        'Graveyard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.FrontierPodiumControl1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.FrontierLabelControl3)
        Me.Controls.Add(Me.FrontierLabelControl2)
        Me.Controls.Add(Me.FrontierCircleButtonControl1)
        Me.Controls.Add(Me.FrontierLabelControl1)
        Me.Controls.Add(Me.FrontierRgnwndControl1)
        Me.Name = "Graveyard"
        Me.Text = "Graveyard"
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.FrontierRgnwndControl3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.FrontierRgnwndControl2.ResumeLayout(False)
        Me.FrontierRgnwndControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FrontierPodiumControl1 As FrontierUtopia.FrontierPodiumControl
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents FrontierActorControl1 As FrontierUtopia.FrontierActorControl
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents FrontierCircleButtonControl3 As FrontierUtopia.FrontierCircleButtonControl
    Friend WithEvents FrontierCircleButtonControl2 As FrontierUtopia.FrontierCircleButtonControl
    Friend WithEvents FrontierLabelControl5 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierRgnwndControl3 As FrontierUtopia.FrontierRgnwndControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents FrontierBigOfficeButtonControl1 As FrontierUtopia.FrontierBigOfficeButtonControl
    Friend WithEvents FrontierLabelControl4 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierOfficeButtonControl4 As FrontierUtopia.FrontierOfficeButtonControl
    Friend WithEvents FrontierOfficeButtonControl1 As FrontierUtopia.FrontierOfficeButtonControl
    Friend WithEvents FrontierOfficeButtonControl3 As FrontierUtopia.FrontierOfficeButtonControl
    Friend WithEvents FrontierOfficeButtonControl2 As FrontierUtopia.FrontierOfficeButtonControl
    Friend WithEvents FrontierRgnwndControl2 As FrontierUtopia.FrontierRgnwndControl
    Friend WithEvents FrontierLabelControl3 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierLabelControl2 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierCircleButtonControl1 As FrontierUtopia.FrontierCircleButtonControl
    Friend WithEvents FrontierLabelControl1 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierRgnwndControl1 As FrontierUtopia.FrontierRgnwndControl
End Class
