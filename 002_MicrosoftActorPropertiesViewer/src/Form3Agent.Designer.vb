<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form3Agent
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form3Agent))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CharsListBox = New System.Windows.Forms.ListBox()
        Me.BtnLoad = New System.Windows.Forms.Button()
        Me.BtnOpen = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.AgentComboBox = New System.Windows.Forms.ComboBox()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.btnHide = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.AnimationComboBox = New System.Windows.Forms.ComboBox()
        Me.BtnPlay = New System.Windows.Forms.Button()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.BtnSpeak = New System.Windows.Forms.Button()
        Me.BtnStop = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.CharsListBox)
        Me.GroupBox2.Controls.Add(Me.BtnLoad)
        Me.GroupBox2.Controls.Add(Me.BtnOpen)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(130, 176)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Characters"
        '
        'CharsListBox
        '
        Me.CharsListBox.FormattingEnabled = True
        Me.CharsListBox.Location = New System.Drawing.Point(6, 19)
        Me.CharsListBox.Name = "CharsListBox"
        Me.CharsListBox.Size = New System.Drawing.Size(118, 121)
        Me.CharsListBox.TabIndex = 1
        '
        'BtnLoad
        '
        Me.BtnLoad.Location = New System.Drawing.Point(6, 146)
        Me.BtnLoad.Name = "BtnLoad"
        Me.BtnLoad.Size = New System.Drawing.Size(57, 23)
        Me.BtnLoad.TabIndex = 2
        Me.BtnLoad.Text = "Load"
        Me.BtnLoad.UseVisualStyleBackColor = True
        '
        'BtnOpen
        '
        Me.BtnOpen.Location = New System.Drawing.Point(67, 146)
        Me.BtnOpen.Name = "BtnOpen"
        Me.BtnOpen.Size = New System.Drawing.Size(57, 23)
        Me.BtnOpen.TabIndex = 3
        Me.BtnOpen.Text = "Open..."
        Me.BtnOpen.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.AgentComboBox)
        Me.GroupBox1.Controls.Add(Me.btnShow)
        Me.GroupBox1.Controls.Add(Me.btnHide)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.AnimationComboBox)
        Me.GroupBox1.Controls.Add(Me.BtnPlay)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.BtnSpeak)
        Me.GroupBox1.Controls.Add(Me.BtnStop)
        Me.GroupBox1.Location = New System.Drawing.Point(148, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(282, 176)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Loaded agents"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Agent"
        '
        'AgentComboBox
        '
        Me.AgentComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AgentComboBox.FormattingEnabled = True
        Me.AgentComboBox.Location = New System.Drawing.Point(66, 15)
        Me.AgentComboBox.Name = "AgentComboBox"
        Me.AgentComboBox.Size = New System.Drawing.Size(108, 21)
        Me.AgentComboBox.TabIndex = 6
        '
        'btnShow
        '
        Me.btnShow.Location = New System.Drawing.Point(180, 14)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(46, 23)
        Me.btnShow.TabIndex = 7
        Me.btnShow.Text = "Show"
        Me.btnShow.UseVisualStyleBackColor = True
        '
        'btnHide
        '
        Me.btnHide.Location = New System.Drawing.Point(229, 14)
        Me.btnHide.Name = "btnHide"
        Me.btnHide.Size = New System.Drawing.Size(46, 23)
        Me.btnHide.TabIndex = 8
        Me.btnHide.Text = "Hide"
        Me.btnHide.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Animation"
        '
        'AnimationComboBox
        '
        Me.AnimationComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AnimationComboBox.FormattingEnabled = True
        Me.AnimationComboBox.Location = New System.Drawing.Point(66, 42)
        Me.AnimationComboBox.Name = "AnimationComboBox"
        Me.AnimationComboBox.Size = New System.Drawing.Size(108, 21)
        Me.AnimationComboBox.TabIndex = 10
        '
        'BtnPlay
        '
        Me.BtnPlay.Location = New System.Drawing.Point(180, 41)
        Me.BtnPlay.Name = "BtnPlay"
        Me.BtnPlay.Size = New System.Drawing.Size(95, 23)
        Me.BtnPlay.TabIndex = 11
        Me.BtnPlay.Text = "Play"
        Me.BtnPlay.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(9, 70)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(266, 70)
        Me.TextBox2.TabIndex = 12
        Me.TextBox2.Text = "Hello! I am a Microsoft Agent character."
        '
        'BtnSpeak
        '
        Me.BtnSpeak.Location = New System.Drawing.Point(9, 146)
        Me.BtnSpeak.Name = "BtnSpeak"
        Me.BtnSpeak.Size = New System.Drawing.Size(89, 23)
        Me.BtnSpeak.TabIndex = 13
        Me.BtnSpeak.Text = "Speak"
        Me.BtnSpeak.UseVisualStyleBackColor = True
        '
        'BtnStop
        '
        Me.BtnStop.Location = New System.Drawing.Point(104, 146)
        Me.BtnStop.Name = "BtnStop"
        Me.BtnStop.Size = New System.Drawing.Size(89, 23)
        Me.BtnStop.TabIndex = 14
        Me.BtnStop.Text = "Stop"
        Me.BtnStop.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Agent characters (*.acs;*.acf)|*.acs;*.acf|All files (*.*)|*.*"
        Me.OpenFileDialog1.Title = "Select a Microsoft Agent character"
        '
        'Form3Agent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(442, 200)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form3Agent"
        Me.Text = "Main (Agent)"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents CharsListBox As ListBox
    Friend WithEvents BtnLoad As Button
    Friend WithEvents BtnOpen As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents AgentComboBox As ComboBox
    Friend WithEvents btnShow As Button
    Friend WithEvents btnHide As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents AnimationComboBox As ComboBox
    Friend WithEvents BtnPlay As Button
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents BtnSpeak As Button
    Friend WithEvents BtnStop As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
End Class
