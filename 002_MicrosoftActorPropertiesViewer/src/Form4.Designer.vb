<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form4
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form4))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.FrontierActorControl1 = New FrontierUtopia.FrontierActorControl()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.FrontierLabelControl2 = New FrontierUtopia.FrontierLabelControl()
        Me.FrontierLabelControl1 = New FrontierUtopia.FrontierLabelControl()
        Me.FrontierActorControl2 = New FrontierUtopia.FrontierActorControl()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(181, 15)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Load..."
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'FrontierActorControl1
        '
        Me.FrontierActorControl1.AutoIdleEnabled = False
        Me.FrontierActorControl1.AutoStart = False
        Me.FrontierActorControl1.Location = New System.Drawing.Point(35, 67)
        Me.FrontierActorControl1.Name = "FrontierActorControl1"
        Me.FrontierActorControl1.OptionalSAPI4 = False
        Me.FrontierActorControl1.Sapi4DefaultModeGuid = ""
        Me.FrontierActorControl1.Size = New System.Drawing.Size(192, 144)
        Me.FrontierActorControl1.SourceFile = ""
        Me.FrontierActorControl1.TabIndex = 2
        Me.FrontierActorControl1.TransparencyColor = System.Drawing.Color.Empty
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "ACT Files (*.ACT)|*.ACT|ANI Files (*.ANI)|*.ANI"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(14, 44)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(242, 263)
        Me.TextBox1.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.FrontierLabelControl2)
        Me.GroupBox1.Controls.Add(Me.FrontierLabelControl1)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.FrontierActorControl2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(262, 317)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'FrontierLabelControl2
        '
        Me.FrontierLabelControl2.BackColor = System.Drawing.Color.Transparent
        Me.FrontierLabelControl2.Caption = "Copy"
        Me.FrontierLabelControl2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FrontierLabelControl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrontierLabelControl2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FrontierLabelControl2.Location = New System.Drawing.Point(115, 14)
        Me.FrontierLabelControl2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.FrontierLabelControl2.Name = "FrontierLabelControl2"
        Me.FrontierLabelControl2.Size = New System.Drawing.Size(40, 24)
        Me.FrontierLabelControl2.TabIndex = 7
        Me.FrontierLabelControl2.TabStop = False
        '
        'FrontierLabelControl1
        '
        Me.FrontierLabelControl1.BackColor = System.Drawing.Color.Transparent
        Me.FrontierLabelControl1.Caption = "Open"
        Me.FrontierLabelControl1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FrontierLabelControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrontierLabelControl1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FrontierLabelControl1.Location = New System.Drawing.Point(44, 14)
        Me.FrontierLabelControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.FrontierLabelControl1.Name = "FrontierLabelControl1"
        Me.FrontierLabelControl1.Size = New System.Drawing.Size(35, 24)
        Me.FrontierLabelControl1.TabIndex = 6
        Me.FrontierLabelControl1.TabStop = False
        '
        'FrontierActorControl2
        '
        Me.FrontierActorControl2.AutoIdleEnabled = False
        Me.FrontierActorControl2.Location = New System.Drawing.Point(35, 124)
        Me.FrontierActorControl2.Name = "FrontierActorControl2"
        Me.FrontierActorControl2.OptionalSAPI4 = False
        Me.FrontierActorControl2.Sapi4DefaultModeGuid = ""
        Me.FrontierActorControl2.Size = New System.Drawing.Size(192, 144)
        Me.FrontierActorControl2.SourceFile = ""
        Me.FrontierActorControl2.TabIndex = 8
        Me.FrontierActorControl2.TransparencyColor = System.Drawing.Color.Empty
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = Global.MicrosoftActorPropertiesViewer.My.Resources.Resources.OPEN1
        Me.PictureBox1.Location = New System.Drawing.Point(14, 15)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 23)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Image = Global.MicrosoftActorPropertiesViewer.My.Resources.Resources.COPY
        Me.PictureBox2.Location = New System.Drawing.Point(85, 15)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(24, 23)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 5
        Me.PictureBox2.TabStop = False
        '
        'Form4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(286, 339)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.FrontierActorControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(302, 378)
        Me.MinimumSize = New System.Drawing.Size(302, 378)
        Me.Name = "Form4"
        Me.Text = "Agentpedia Table Generator (Actor)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents FrontierActorControl1 As FrontierUtopia.FrontierActorControl
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents FrontierLabelControl2 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierLabelControl1 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents FrontierActorControl2 As FrontierUtopia.FrontierActorControl
End Class
