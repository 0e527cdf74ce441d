<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Actor_Toolkit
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
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InPropertiesViewerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InDecompilerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AsPetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScriptToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlayScriptToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StopScriptToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindAndReplaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileVerticalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileHorizontalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArrangeIconsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ForumsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WikiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenCHARSFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenACTORSFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.RgnwndTimer = New System.Windows.Forms.Timer(Me.components)
        Me.lstTools = New System.Windows.Forms.ListBox()
        Me.FrontierActorControl12 = New FrontierUtopia.FrontierActorControl()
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
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.FrontierRgnwndControl3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.FrontierRgnwndControl2.SuspendLayout()
        Me.FrontierRgnwndControl1.SuspendLayout()
        Me.SuspendLayout()
        ' The guide, bottom right over the MDI area; Panel2 and Panel3 start hidden.
        '
        'FrontierPodiumControl1
        '
        Me.FrontierPodiumControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FrontierPodiumControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.FrontierPodiumControl1.ButtonHeightRatio = 0.55!
        Me.FrontierPodiumControl1.ButtonWidthRatio = 0.42!
        Me.FrontierPodiumControl1.ExitText = "EXIT"
        Me.FrontierPodiumControl1.Location = New System.Drawing.Point(847, 676)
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
        Me.Panel4.Location = New System.Drawing.Point(846, 532)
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
        Me.FrontierActorControl1.SourceFile = ""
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
        Me.Panel3.Location = New System.Drawing.Point(585, 607)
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
        Me.Panel2.Location = New System.Drawing.Point(778, 343)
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
        Me.FrontierLabelControl3.Location = New System.Drawing.Point(796, 461)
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
        Me.FrontierLabelControl2.Location = New System.Drawing.Point(797, 442)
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
        Me.FrontierCircleButtonControl1.Location = New System.Drawing.Point(866, 483)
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
        Me.FrontierLabelControl1.Location = New System.Drawing.Point(797, 422)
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
        Me.FrontierRgnwndControl1.Location = New System.Drawing.Point(786, 410)
        Me.FrontierRgnwndControl1.Name = "FrontierRgnwndControl1"
        Me.FrontierRgnwndControl1.Padding = New System.Windows.Forms.Padding(9, 9, 9, 19)
        Me.FrontierRgnwndControl1.Size = New System.Drawing.Size(253, 120)
        Me.FrontierRgnwndControl1.TabIndex = 35
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.ViewToolStripMenuItem, Me.ScriptToolStripMenuItem, Me.WindowToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.MdiWindowListItem = Me.WindowToolStripMenuItem
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1060, 24)
        Me.MenuStrip.TabIndex = 0
        Me.MenuStrip.Text = "MenuStrip"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.LoadToolStripMenuItem, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ToolStripSeparator1, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Text = "&New"
        '
        'LoadToolStripMenuItem
        '
        Me.LoadToolStripMenuItem.Name = "LoadToolStripMenuItem"
        Me.LoadToolStripMenuItem.Text = "&Load Script..."
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Text = "&Save Script"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Text = "Save Script &As..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InPropertiesViewerToolStripMenuItem, Me.InDecompilerToolStripMenuItem, Me.AsPetToolStripMenuItem})
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Text = "&Open"
        '
        'InPropertiesViewerToolStripMenuItem
        '
        Me.InPropertiesViewerToolStripMenuItem.Name = "InPropertiesViewerToolStripMenuItem"
        Me.InPropertiesViewerToolStripMenuItem.Text = "In &Properties Viewer..."
        '
        'InDecompilerToolStripMenuItem
        '
        Me.InDecompilerToolStripMenuItem.Name = "InDecompilerToolStripMenuItem"
        Me.InDecompilerToolStripMenuItem.Text = "In &Decompiler..."
        '
        'AsPetToolStripMenuItem
        '
        Me.AsPetToolStripMenuItem.Name = "AsPetToolStripMenuItem"
        Me.AsPetToolStripMenuItem.Text = "As P&et..."
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Text = "&Edit"
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.Text = "&Undo"
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.Text = "Cu&t"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Text = "&Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Text = "&Paste"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarToolStripMenuItem, Me.StatusBarToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Text = "&View"
        '
        'ToolBarToolStripMenuItem
        '
        Me.ToolBarToolStripMenuItem.CheckOnClick = True
        Me.ToolBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarToolStripMenuItem.Name = "ToolBarToolStripMenuItem"
        Me.ToolBarToolStripMenuItem.Text = "&Toolbar"
        '
        'StatusBarToolStripMenuItem
        '
        Me.StatusBarToolStripMenuItem.CheckOnClick = True
        Me.StatusBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StatusBarToolStripMenuItem.Name = "StatusBarToolStripMenuItem"
        Me.StatusBarToolStripMenuItem.Text = "&Status Bar"
        '
        'ScriptToolStripMenuItem
        '
        Me.ScriptToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlayScriptToolStripMenuItem, Me.StopScriptToolStripMenuItem, Me.FindAndReplaceToolStripMenuItem})
        Me.ScriptToolStripMenuItem.Name = "ScriptToolStripMenuItem"
        Me.ScriptToolStripMenuItem.Text = "&Script"
        '
        'PlayScriptToolStripMenuItem
        '
        Me.PlayScriptToolStripMenuItem.Name = "PlayScriptToolStripMenuItem"
        Me.PlayScriptToolStripMenuItem.Text = "&Play"
        '
        'StopScriptToolStripMenuItem
        '
        Me.StopScriptToolStripMenuItem.Name = "StopScriptToolStripMenuItem"
        Me.StopScriptToolStripMenuItem.Text = "&Stop"
        '
        'FindAndReplaceToolStripMenuItem
        '
        Me.FindAndReplaceToolStripMenuItem.Name = "FindAndReplaceToolStripMenuItem"
        Me.FindAndReplaceToolStripMenuItem.Text = "&Find and Replace..."
        '
        'WindowToolStripMenuItem
        '
        Me.WindowToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CascadeToolStripMenuItem, Me.TileVerticalToolStripMenuItem, Me.TileHorizontalToolStripMenuItem, Me.ArrangeIconsToolStripMenuItem, Me.CloseAllToolStripMenuItem})
        Me.WindowToolStripMenuItem.Name = "WindowToolStripMenuItem"
        Me.WindowToolStripMenuItem.Text = "&Window"
        '
        'CascadeToolStripMenuItem
        '
        Me.CascadeToolStripMenuItem.Name = "CascadeToolStripMenuItem"
        Me.CascadeToolStripMenuItem.Text = "&Cascade"
        '
        'TileVerticalToolStripMenuItem
        '
        Me.TileVerticalToolStripMenuItem.Name = "TileVerticalToolStripMenuItem"
        Me.TileVerticalToolStripMenuItem.Text = "Tile &Vertical"
        '
        'TileHorizontalToolStripMenuItem
        '
        Me.TileHorizontalToolStripMenuItem.Name = "TileHorizontalToolStripMenuItem"
        Me.TileHorizontalToolStripMenuItem.Text = "Tile &Horizontal"
        '
        'ArrangeIconsToolStripMenuItem
        '
        Me.ArrangeIconsToolStripMenuItem.Name = "ArrangeIconsToolStripMenuItem"
        Me.ArrangeIconsToolStripMenuItem.Text = "&Arrange Icons"
        '
        'CloseAllToolStripMenuItem
        '
        Me.CloseAllToolStripMenuItem.Name = "CloseAllToolStripMenuItem"
        Me.CloseAllToolStripMenuItem.Text = "C&lose All"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SearchToolStripMenuItem, Me.ForumsToolStripMenuItem, Me.WikiToolStripMenuItem, Me.ToolStripSeparator2, Me.PropertiesToolStripMenuItem, Me.OpenCHARSFolderToolStripMenuItem, Me.OpenACTORSFolderToolStripMenuItem, Me.ToolStripSeparator3, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Text = "&Search"
        '
        'ForumsToolStripMenuItem
        '
        Me.ForumsToolStripMenuItem.Name = "ForumsToolStripMenuItem"
        Me.ForumsToolStripMenuItem.Text = "&Forums"
        '
        'WikiToolStripMenuItem
        '
        Me.WikiToolStripMenuItem.Name = "WikiToolStripMenuItem"
        Me.WikiToolStripMenuItem.Text = "&Wiki"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'PropertiesToolStripMenuItem
        '
        Me.PropertiesToolStripMenuItem.Name = "PropertiesToolStripMenuItem"
        Me.PropertiesToolStripMenuItem.Text = "P&roperties"
        '
        'OpenCHARSFolderToolStripMenuItem
        '
        Me.OpenCHARSFolderToolStripMenuItem.Name = "OpenCHARSFolderToolStripMenuItem"
        Me.OpenCHARSFolderToolStripMenuItem.Text = "Open C&HARS folder"
        '
        'OpenACTORSFolderToolStripMenuItem
        '
        Me.OpenACTORSFolderToolStripMenuItem.Name = "OpenACTORSFolderToolStripMenuItem"
        Me.OpenACTORSFolderToolStripMenuItem.Text = "Open &ACTORS folder"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Text = "&About..."
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripSeparator4, Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripButton7, Me.ToolStripButton8, Me.ToolStripButton9, Me.ToolStripDropDownButton1})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1060, 25)
        Me.ToolStrip.TabIndex = 1
        Me.ToolStrip.Text = "ToolStrip"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Text = "Home"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Text = "Stop and Idle"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Text = "Stop and Animate"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Text = "Stop"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Text = "Open"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Text = "Save"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Text = "Find"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Text = "Clear Stage"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Text = "ReadMe"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Text = "Legacy"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 718)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(1060, 22)
        Me.StatusStrip.TabIndex = 2
        Me.StatusStrip.Text = "StatusStrip"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Text = "Ready"
        '
        'RgnwndTimer
        '
        Me.RgnwndTimer.Enabled = True
        Me.RgnwndTimer.Interval = 3000
        '
        'lstTools
        '
        Me.lstTools.Dock = System.Windows.Forms.DockStyle.Left
        Me.lstTools.FormattingEnabled = True
        Me.lstTools.IntegralHeight = False
        Me.lstTools.Items.AddRange(New Object() {"Actor Toolkit v4.0", "Script", "Modules", "Decompiler (Module)", "Settings", "---------------------------------------------------", "Microsoft Actor", "Main", "Properties Viewer", "Decompiler", "Table Generator", "Character Size", "Background", "Screen Effects", "Sound Effects", "Desktop Actor", "Download Actors...", "---------------------------------------------------", "Microsoft Agent", "Main (Agent)", "Properties Viewer             1", "Character Size             1", "Table Generator        1", "Map Text", "Sing", "Speak Wave", "TTS Engines", "MACE (Module)", "Download Agents...", "---------------------------------------------------", "Miscellaneous", "Word Balloon Testkit", "Transparency Color...", "Show Guide", "Reset Assistant..."})
        Me.lstTools.Location = New System.Drawing.Point(0, 49)
        Me.lstTools.Name = "lstTools"
        Me.lstTools.Size = New System.Drawing.Size(140, 669)
        Me.lstTools.TabIndex = 3
        '
        'FrontierActorControl12
        '
        Me.FrontierActorControl12.Location = New System.Drawing.Point(0, 0)
        Me.FrontierActorControl12.Name = "FrontierActorControl12"
        Me.FrontierActorControl12.Size = New System.Drawing.Size(1, 1)
        Me.FrontierActorControl12.TabIndex = 4
        Me.FrontierActorControl12.Visible = False
        '
        'Actor_Toolkit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1060, 740)
        Me.Controls.Add(Me.FrontierPodiumControl1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.FrontierLabelControl3)
        Me.Controls.Add(Me.FrontierLabelControl2)
        Me.Controls.Add(Me.FrontierCircleButtonControl1)
        Me.Controls.Add(Me.FrontierLabelControl1)
        Me.Controls.Add(Me.FrontierRgnwndControl1)
        Me.Controls.Add(Me.FrontierActorControl12)
        Me.Controls.Add(Me.lstTools)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "Actor_Toolkit"
        Me.Text = "Actor Toolkit"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.FrontierRgnwndControl3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.FrontierRgnwndControl2.ResumeLayout(False)
        Me.FrontierRgnwndControl1.ResumeLayout(False)
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FrontierCircleButtonControl3 As FrontierUtopia.FrontierCircleButtonControl
    Friend WithEvents FrontierCircleButtonControl2 As FrontierUtopia.FrontierCircleButtonControl
    Friend WithEvents FrontierLabelControl5 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierRgnwndControl3 As FrontierUtopia.FrontierRgnwndControl
    Friend WithEvents FrontierBigOfficeButtonControl1 As FrontierUtopia.FrontierBigOfficeButtonControl
    Friend WithEvents FrontierLabelControl4 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierOfficeButtonControl4 As FrontierUtopia.FrontierOfficeButtonControl
    Friend WithEvents FrontierOfficeButtonControl1 As FrontierUtopia.FrontierOfficeButtonControl
    Friend WithEvents FrontierOfficeButtonControl3 As FrontierUtopia.FrontierOfficeButtonControl
    Friend WithEvents FrontierOfficeButtonControl2 As FrontierUtopia.FrontierOfficeButtonControl
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InPropertiesViewerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InDecompilerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AsPetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScriptToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlayScriptToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StopScriptToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindAndReplaceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CascadeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileVerticalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileHorizontalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArrangeIconsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ForumsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WikiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenACTORSFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
End Class
