<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form3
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form3))
        Me.BtnPlay = New System.Windows.Forms.Button()
        Me.ActionComboBox = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BtnHideProp = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnShowProp = New System.Windows.Forms.Button()
        Me.btnHide = New System.Windows.Forms.Button()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.ComboBoxActors = New System.Windows.Forms.ComboBox()
        Me.PropComboBox = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FrontierCircleButtonControl2 = New FrontierUtopia.FrontierCircleButtonControl()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.FrontierCircleButtonControl1 = New FrontierUtopia.FrontierCircleButtonControl()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FrontierPodiumControl1 = New FrontierUtopia.FrontierPodiumControl()
        Me.FrontierActorControl1 = New FrontierUtopia.FrontierActorControl()
        Me.GroupBox1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnPlay
        '
        Me.BtnPlay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BtnPlay.Location = New System.Drawing.Point(192, 40)
        Me.BtnPlay.Name = "BtnPlay"
        Me.BtnPlay.Size = New System.Drawing.Size(89, 23)
        Me.BtnPlay.TabIndex = 13
        Me.BtnPlay.Text = "Play"
        Me.BtnPlay.UseVisualStyleBackColor = True
        '
        'ActionComboBox
        '
        Me.ActionComboBox.FormattingEnabled = True
        Me.ActionComboBox.Location = New System.Drawing.Point(51, 42)
        Me.ActionComboBox.Name = "ActionComboBox"
        Me.ActionComboBox.Size = New System.Drawing.Size(135, 21)
        Me.ActionComboBox.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Action"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Actor"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BtnHideProp)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.btnShowProp)
        Me.GroupBox1.Controls.Add(Me.btnHide)
        Me.GroupBox1.Controls.Add(Me.btnShow)
        Me.GroupBox1.Controls.Add(Me.ComboBoxActors)
        Me.GroupBox1.Controls.Add(Me.PropComboBox)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.FrontierCircleButtonControl2)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.FrontierCircleButtonControl1)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.BtnPlay)
        Me.GroupBox1.Controls.Add(Me.ActionComboBox)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(288, 176)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'BtnHideProp
        '
        Me.BtnHideProp.Location = New System.Drawing.Point(238, 67)
        Me.BtnHideProp.Name = "BtnHideProp"
        Me.BtnHideProp.Size = New System.Drawing.Size(43, 23)
        Me.BtnHideProp.TabIndex = 32
        Me.BtnHideProp.Text = "Hide"
        Me.BtnHideProp.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(11, 141)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(70, 31)
        Me.Button2.TabIndex = 28
        Me.Button2.Text = "Refresh list"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'btnShowProp
        '
        Me.btnShowProp.Location = New System.Drawing.Point(192, 67)
        Me.btnShowProp.Name = "btnShowProp"
        Me.btnShowProp.Size = New System.Drawing.Size(43, 23)
        Me.btnShowProp.TabIndex = 31
        Me.btnShowProp.Text = "Show"
        Me.btnShowProp.UseVisualStyleBackColor = True
        '
        'btnHide
        '
        Me.btnHide.Location = New System.Drawing.Point(238, 15)
        Me.btnHide.Name = "btnHide"
        Me.btnHide.Size = New System.Drawing.Size(43, 23)
        Me.btnHide.TabIndex = 27
        Me.btnHide.Text = "Hide"
        Me.btnHide.UseVisualStyleBackColor = True
        '
        'btnShow
        '
        Me.btnShow.Location = New System.Drawing.Point(192, 15)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(43, 23)
        Me.btnShow.TabIndex = 26
        Me.btnShow.Text = "Show"
        Me.btnShow.UseVisualStyleBackColor = True
        '
        'ComboBoxActors
        '
        Me.ComboBoxActors.FormattingEnabled = True
        Me.ComboBoxActors.Location = New System.Drawing.Point(51, 15)
        Me.ComboBoxActors.Name = "ComboBoxActors"
        Me.ComboBoxActors.Size = New System.Drawing.Size(135, 21)
        Me.ComboBoxActors.TabIndex = 25
        '
        'PropComboBox
        '
        Me.PropComboBox.FormattingEnabled = True
        Me.PropComboBox.Location = New System.Drawing.Point(51, 67)
        Me.PropComboBox.Name = "PropComboBox"
        Me.PropComboBox.Size = New System.Drawing.Size(135, 21)
        Me.PropComboBox.TabIndex = 30
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Prop"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FrontierCircleButtonControl2
        '
        Me.FrontierCircleButtonControl2.AnimationDelayMs = 25
        Me.FrontierCircleButtonControl2.AutoSizeHeightToText = False
        Me.FrontierCircleButtonControl2.Caption = "Stop"
        Me.FrontierCircleButtonControl2.EffectSound = FrontierUtopia.FrontierCircleButtonControl.EffectSoundOption.XSpeechEffectSelect
        Me.FrontierCircleButtonControl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.FrontierCircleButtonControl2.ForeColor = System.Drawing.Color.Black
        Me.FrontierCircleButtonControl2.ImagePaddingLeft = 6
        Me.FrontierCircleButtonControl2.ImagePaddingRight = 8
        Me.FrontierCircleButtonControl2.Location = New System.Drawing.Point(95, 140)
        Me.FrontierCircleButtonControl2.Name = "FrontierCircleButtonControl2"
        Me.FrontierCircleButtonControl2.Size = New System.Drawing.Size(90, 31)
        Me.FrontierCircleButtonControl2.SnapBackColorToParent = True
        Me.FrontierCircleButtonControl2.SoundsEnabled = True
        Me.FrontierCircleButtonControl2.TabIndex = 24
        Me.FrontierCircleButtonControl2.TextPaddingBottom = 3
        Me.FrontierCircleButtonControl2.TextPaddingTop = 3
        Me.FrontierCircleButtonControl2.UseAliasedText = True
        Me.FrontierCircleButtonControl2.WordWrap = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(11, 94)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(270, 43)
        Me.TextBox2.TabIndex = 23
        Me.TextBox2.Text = "Welcome to the Universal Character Scripting Helper!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'FrontierCircleButtonControl1
        '
        Me.FrontierCircleButtonControl1.AnimationDelayMs = 25
        Me.FrontierCircleButtonControl1.AutoSizeHeightToText = False
        Me.FrontierCircleButtonControl1.Caption = "Speak"
        Me.FrontierCircleButtonControl1.EffectSound = FrontierUtopia.FrontierCircleButtonControl.EffectSoundOption.XSpeechEffectSpeak
        Me.FrontierCircleButtonControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.FrontierCircleButtonControl1.ForeColor = System.Drawing.Color.Black
        Me.FrontierCircleButtonControl1.ImagePaddingLeft = 6
        Me.FrontierCircleButtonControl1.ImagePaddingRight = 8
        Me.FrontierCircleButtonControl1.Location = New System.Drawing.Point(191, 140)
        Me.FrontierCircleButtonControl1.Name = "FrontierCircleButtonControl1"
        Me.FrontierCircleButtonControl1.Size = New System.Drawing.Size(90, 31)
        Me.FrontierCircleButtonControl1.SnapBackColorToParent = True
        Me.FrontierCircleButtonControl1.SoundsEnabled = True
        Me.FrontierCircleButtonControl1.TabIndex = 22
        Me.FrontierCircleButtonControl1.TextPaddingBottom = 3
        Me.FrontierCircleButtonControl1.TextPaddingTop = 3
        Me.FrontierCircleButtonControl1.UseAliasedText = True
        Me.FrontierCircleButtonControl1.WordWrap = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(66, -15)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(136, 20)
        Me.TextBox1.TabIndex = 20
        Me.TextBox1.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(204, -4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(70, 29)
        Me.Button1.TabIndex = 19
        Me.Button1.Text = "Load"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "ACT Files (*.ACT)|*.ACT|ANI Files (*.ANI)|*.ANI"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightGray
        Me.Panel1.Location = New System.Drawing.Point(306, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(192, 144)
        Me.Panel1.TabIndex = 19
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(138, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(137, 22)
        Me.ToolStripMenuItem1.Text = "What's this?"
        '
        'FrontierPodiumControl1
        '
        Me.FrontierPodiumControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.FrontierPodiumControl1.ButtonHeightRatio = 0.55!
        Me.FrontierPodiumControl1.ButtonWidthRatio = 0.42!
        Me.FrontierPodiumControl1.ExitText = "EXIT"
        Me.FrontierPodiumControl1.Location = New System.Drawing.Point(306, 156)
        Me.FrontierPodiumControl1.LockHeightToRatio = False
        Me.FrontierPodiumControl1.MaxButtonSize = New System.Drawing.Size(160, 44)
        Me.FrontierPodiumControl1.MaxPodiumHeight = 90
        Me.FrontierPodiumControl1.MinButtonSize = New System.Drawing.Size(44, 16)
        Me.FrontierPodiumControl1.MinimumSize = New System.Drawing.Size(80, 24)
        Me.FrontierPodiumControl1.MinPodiumHeight = 24
        Me.FrontierPodiumControl1.Name = "FrontierPodiumControl1"
        Me.FrontierPodiumControl1.PadBottomRatio = 0.18!
        Me.FrontierPodiumControl1.PadRightRatio = 0.1!
        Me.FrontierPodiumControl1.PodiumBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.FrontierPodiumControl1.PodiumThicknessRatio = 0.22!
        Me.FrontierPodiumControl1.Size = New System.Drawing.Size(192, 32)
        Me.FrontierPodiumControl1.TabIndex = 17
        Me.FrontierPodiumControl1.TabStop = False
        '
        'FrontierActorControl1
        '
        Me.FrontierActorControl1.DragEnabled = False
        Me.FrontierActorControl1.Location = New System.Drawing.Point(306, 12)
        Me.FrontierActorControl1.Name = "FrontierActorControl1"
        Me.FrontierActorControl1.OptionalSAPI4 = False
        Me.FrontierActorControl1.Sapi4DefaultModeGuid = ""
        Me.FrontierActorControl1.Size = New System.Drawing.Size(192, 144)
        Me.FrontierActorControl1.SourceFile = ""
        Me.FrontierActorControl1.TabIndex = 18
        Me.FrontierActorControl1.TransparencyColor = System.Drawing.Color.Empty
        Me.FrontierActorControl1.Visible = False
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(513, 206)
        Me.Controls.Add(Me.FrontierPodiumControl1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.FrontierActorControl1)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(529, 245)
        Me.MinimumSize = New System.Drawing.Size(529, 245)
        Me.Name = "Form3"
        Me.Text = "Main (Actor)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnPlay As Button
    Friend WithEvents ActionComboBox As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents FrontierActorControl1 As FrontierUtopia.FrontierActorControl
    Friend WithEvents FrontierPodiumControl1 As FrontierUtopia.FrontierPodiumControl
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents FrontierCircleButtonControl1 As FrontierUtopia.FrontierCircleButtonControl
    Friend WithEvents FrontierCircleButtonControl2 As FrontierUtopia.FrontierCircleButtonControl
    Friend WithEvents ComboBoxActors As ComboBox
    Friend WithEvents btnHide As Button
    Friend WithEvents btnShow As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Button2 As Button
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents BtnHideProp As Button
    Friend WithEvents btnShowProp As Button
    Friend WithEvents PropComboBox As ComboBox
    Friend WithEvents Label2 As Label
End Class
