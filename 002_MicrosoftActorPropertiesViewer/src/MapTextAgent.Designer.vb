<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MapTextAgent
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MapTextAgent))
        Me.FrontierLabelControl1 = New FrontierUtopia.FrontierLabelControl
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.SpeakBtnMapText = New System.Windows.Forms.Button
        Me.FrontierLabelControl2 = New FrontierUtopia.FrontierLabelControl
        Me.FrontierLabelControl3 = New FrontierUtopia.FrontierLabelControl
        Me.FrontierLabelControl4 = New FrontierUtopia.FrontierLabelControl
        Me.FrontierLabelControl5 = New FrontierUtopia.FrontierLabelControl
        Me.BeforeTextbox = New System.Windows.Forms.TextBox
        Me.SpokenTextbox = New System.Windows.Forms.TextBox
        Me.BalloonTextbox = New System.Windows.Forms.TextBox
        Me.AfterTextbox = New System.Windows.Forms.TextBox
        Me.ExampleBtn = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FrontierLabelControl1
        '
        Me.FrontierLabelControl1.BackColor = System.Drawing.Color.Transparent
        Me.FrontierLabelControl1.Caption = "Speak something, but show something different in the word balloon."
        Me.FrontierLabelControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FrontierLabelControl1.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl1.Location = New System.Drawing.Point(6, 19)
        Me.FrontierLabelControl1.Name = "FrontierLabelControl1"
        Me.FrontierLabelControl1.Size = New System.Drawing.Size(321, 20)
        Me.FrontierLabelControl1.TabIndex = 0
        Me.FrontierLabelControl1.TabStop = False
        Me.FrontierLabelControl1.Text = "Speak something, but show something different in the word balloon."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ExampleBtn)
        Me.GroupBox1.Controls.Add(Me.AfterTextbox)
        Me.GroupBox1.Controls.Add(Me.BalloonTextbox)
        Me.GroupBox1.Controls.Add(Me.SpokenTextbox)
        Me.GroupBox1.Controls.Add(Me.BeforeTextbox)
        Me.GroupBox1.Controls.Add(Me.FrontierLabelControl5)
        Me.GroupBox1.Controls.Add(Me.FrontierLabelControl4)
        Me.GroupBox1.Controls.Add(Me.FrontierLabelControl3)
        Me.GroupBox1.Controls.Add(Me.FrontierLabelControl2)
        Me.GroupBox1.Controls.Add(Me.SpeakBtnMapText)
        Me.GroupBox1.Controls.Add(Me.FrontierLabelControl1)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(341, 183)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'SpeakBtnMapText
        '
        Me.SpeakBtnMapText.Location = New System.Drawing.Point(252, 154)
        Me.SpeakBtnMapText.Name = "SpeakBtnMapText"
        Me.SpeakBtnMapText.Size = New System.Drawing.Size(75, 23)
        Me.SpeakBtnMapText.TabIndex = 1
        Me.SpeakBtnMapText.Text = "Speak"
        Me.SpeakBtnMapText.UseVisualStyleBackColor = True
        '
        'FrontierLabelControl2
        '
        Me.FrontierLabelControl2.BackColor = System.Drawing.Color.Transparent
        Me.FrontierLabelControl2.Caption = "Before text"
        Me.FrontierLabelControl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FrontierLabelControl2.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl2.Location = New System.Drawing.Point(6, 45)
        Me.FrontierLabelControl2.Name = "FrontierLabelControl2"
        Me.FrontierLabelControl2.Size = New System.Drawing.Size(65, 20)
        Me.FrontierLabelControl2.TabIndex = 2
        Me.FrontierLabelControl2.TabStop = False
        Me.FrontierLabelControl2.Text = "Before text"
        '
        'FrontierLabelControl3
        '
        Me.FrontierLabelControl3.BackColor = System.Drawing.Color.Transparent
        Me.FrontierLabelControl3.Caption = "When spoken"
        Me.FrontierLabelControl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FrontierLabelControl3.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl3.Location = New System.Drawing.Point(6, 71)
        Me.FrontierLabelControl3.Name = "FrontierLabelControl3"
        Me.FrontierLabelControl3.Size = New System.Drawing.Size(79, 20)
        Me.FrontierLabelControl3.TabIndex = 3
        Me.FrontierLabelControl3.TabStop = False
        Me.FrontierLabelControl3.Text = "When spoken"
        '
        'FrontierLabelControl4
        '
        Me.FrontierLabelControl4.BackColor = System.Drawing.Color.Transparent
        Me.FrontierLabelControl4.Caption = "Balloon text"
        Me.FrontierLabelControl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FrontierLabelControl4.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl4.Location = New System.Drawing.Point(6, 97)
        Me.FrontierLabelControl4.Name = "FrontierLabelControl4"
        Me.FrontierLabelControl4.Size = New System.Drawing.Size(93, 20)
        Me.FrontierLabelControl4.TabIndex = 4
        Me.FrontierLabelControl4.TabStop = False
        Me.FrontierLabelControl4.Text = "Balloon text"
        '
        'FrontierLabelControl5
        '
        Me.FrontierLabelControl5.BackColor = System.Drawing.Color.Transparent
        Me.FrontierLabelControl5.Caption = "After text"
        Me.FrontierLabelControl5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FrontierLabelControl5.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl5.Location = New System.Drawing.Point(6, 123)
        Me.FrontierLabelControl5.Name = "FrontierLabelControl5"
        Me.FrontierLabelControl5.Size = New System.Drawing.Size(79, 20)
        Me.FrontierLabelControl5.TabIndex = 5
        Me.FrontierLabelControl5.TabStop = False
        Me.FrontierLabelControl5.Text = "After text"
        '
        'BeforeTextbox
        '
        Me.BeforeTextbox.Location = New System.Drawing.Point(77, 45)
        Me.BeforeTextbox.Multiline = True
        Me.BeforeTextbox.Name = "BeforeTextbox"
        Me.BeforeTextbox.Size = New System.Drawing.Size(250, 20)
        Me.BeforeTextbox.TabIndex = 6
        '
        'SpokenTextbox
        '
        Me.SpokenTextbox.Location = New System.Drawing.Point(77, 71)
        Me.SpokenTextbox.Multiline = True
        Me.SpokenTextbox.Name = "SpokenTextbox"
        Me.SpokenTextbox.Size = New System.Drawing.Size(250, 20)
        Me.SpokenTextbox.TabIndex = 7
        '
        'BalloonTextbox
        '
        Me.BalloonTextbox.Location = New System.Drawing.Point(77, 97)
        Me.BalloonTextbox.Multiline = True
        Me.BalloonTextbox.Name = "BalloonTextbox"
        Me.BalloonTextbox.Size = New System.Drawing.Size(250, 20)
        Me.BalloonTextbox.TabIndex = 8
        '
        'AfterTextbox
        '
        Me.AfterTextbox.Location = New System.Drawing.Point(77, 123)
        Me.AfterTextbox.Multiline = True
        Me.AfterTextbox.Name = "AfterTextbox"
        Me.AfterTextbox.Size = New System.Drawing.Size(250, 20)
        Me.AfterTextbox.TabIndex = 9
        '
        'ExampleBtn
        '
        Me.ExampleBtn.Location = New System.Drawing.Point(171, 154)
        Me.ExampleBtn.Name = "ExampleBtn"
        Me.ExampleBtn.Size = New System.Drawing.Size(75, 23)
        Me.ExampleBtn.TabIndex = 10
        Me.ExampleBtn.Text = "Example"
        Me.ExampleBtn.UseVisualStyleBackColor = True
        '
        'MapTextAgent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(355, 194)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(371, 233)
        Me.MinimumSize = New System.Drawing.Size(371, 233)
        Me.Name = "MapTextAgent"
        Me.Text = "Map Text (Agent)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FrontierLabelControl1 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents AfterTextbox As System.Windows.Forms.TextBox
    Friend WithEvents BalloonTextbox As System.Windows.Forms.TextBox
    Friend WithEvents SpokenTextbox As System.Windows.Forms.TextBox
    Friend WithEvents BeforeTextbox As System.Windows.Forms.TextBox
    Friend WithEvents FrontierLabelControl5 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierLabelControl4 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierLabelControl3 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierLabelControl2 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents SpeakBtnMapText As System.Windows.Forms.Button
    Friend WithEvents ExampleBtn As System.Windows.Forms.Button
End Class
