<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SingAgent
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SingAgent))
        Me.btnSingLine = New System.Windows.Forms.Button()
        Me.BalloonTextbox = New System.Windows.Forms.TextBox()
        Me.FrontierLabelControl1 = New FrontierUtopia.FrontierLabelControl()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.ComboBox12 = New System.Windows.Forms.ComboBox()
        Me.ComboBox13 = New System.Windows.Forms.ComboBox()
        Me.ComboBox14 = New System.Windows.Forms.ComboBox()
        Me.ComboBox15 = New System.Windows.Forms.ComboBox()
        Me.ComboBox16 = New System.Windows.Forms.ComboBox()
        Me.ComboBox17 = New System.Windows.Forms.ComboBox()
        Me.ComboBox18 = New System.Windows.Forms.ComboBox()
        Me.ComboBox19 = New System.Windows.Forms.ComboBox()
        Me.ComboBox20 = New System.Windows.Forms.ComboBox()
        Me.ComboBox21 = New System.Windows.Forms.ComboBox()
        Me.ComboBox22 = New System.Windows.Forms.ComboBox()
        Me.ComboBox23 = New System.Windows.Forms.ComboBox()
        Me.ComboBox24 = New System.Windows.Forms.ComboBox()
        Me.ComboBox25 = New System.Windows.Forms.ComboBox()
        Me.ComboBox26 = New System.Windows.Forms.ComboBox()
        Me.ComboBox27 = New System.Windows.Forms.ComboBox()
        Me.ComboBox28 = New System.Windows.Forms.ComboBox()
        Me.ComboBox29 = New System.Windows.Forms.ComboBox()
        Me.ComboBox30 = New System.Windows.Forms.ComboBox()
        Me.FrontierLabelControl2 = New FrontierUtopia.FrontierLabelControl()
        Me.FrontierLabelControl3 = New FrontierUtopia.FrontierLabelControl()
        Me.FrontierLabelControl4 = New FrontierUtopia.FrontierLabelControl()
        Me.FrontierLabelControl5 = New FrontierUtopia.FrontierLabelControl()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.KeyGSharp = New System.Windows.Forms.Button()
        Me.KeyFSharp = New System.Windows.Forms.Button()
        Me.KeyDSharp = New System.Windows.Forms.Button()
        Me.KeyCSharp = New System.Windows.Forms.Button()
        Me.KeyB = New System.Windows.Forms.Button()
        Me.KeyA = New System.Windows.Forms.Button()
        Me.KeyG = New System.Windows.Forms.Button()
        Me.KeyF = New System.Windows.Forms.Button()
        Me.KeyE = New System.Windows.Forms.Button()
        Me.KeyD = New System.Windows.Forms.Button()
        Me.KeyC = New System.Windows.Forms.Button()
        Me.OutputTextbox = New System.Windows.Forms.TextBox()
        Me.AddToScriptBtn = New System.Windows.Forms.Button()
        Me.TestBtn = New System.Windows.Forms.Button()
        Me.LaTextbox = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSingLine
        '
        Me.btnSingLine.Location = New System.Drawing.Point(476, 19)
        Me.btnSingLine.Name = "btnSingLine"
        Me.btnSingLine.Size = New System.Drawing.Size(42, 33)
        Me.btnSingLine.TabIndex = 0
        Me.btnSingLine.Text = "Sing"
        Me.btnSingLine.UseVisualStyleBackColor = True
        '
        'BalloonTextbox
        '
        Me.BalloonTextbox.Location = New System.Drawing.Point(45, 22)
        Me.BalloonTextbox.Multiline = True
        Me.BalloonTextbox.Name = "BalloonTextbox"
        Me.BalloonTextbox.Size = New System.Drawing.Size(425, 31)
        Me.BalloonTextbox.TabIndex = 1
        '
        'FrontierLabelControl1
        '
        Me.FrontierLabelControl1.BackColor = System.Drawing.Color.Transparent
        Me.FrontierLabelControl1.Caption = "Balloon" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "text" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.FrontierLabelControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FrontierLabelControl1.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl1.Location = New System.Drawing.Point(5, 22)
        Me.FrontierLabelControl1.Name = "FrontierLabelControl1"
        Me.FrontierLabelControl1.Size = New System.Drawing.Size(41, 31)
        Me.FrontierLabelControl1.TabIndex = 2
        Me.FrontierLabelControl1.TabStop = False
        Me.FrontierLabelControl1.Text = "Balloon" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "text" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(45, 59)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(42, 20)
        Me.TextBox1.TabIndex = 3
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(92, 60)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(42, 20)
        Me.TextBox2.TabIndex = 4
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(140, 59)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(42, 20)
        Me.TextBox3.TabIndex = 5
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(188, 59)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(42, 20)
        Me.TextBox4.TabIndex = 6
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(236, 59)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(42, 20)
        Me.TextBox5.TabIndex = 7
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(284, 60)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(42, 20)
        Me.TextBox6.TabIndex = 8
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(332, 61)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(42, 20)
        Me.TextBox7.TabIndex = 9
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(380, 61)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(42, 20)
        Me.TextBox8.TabIndex = 10
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(428, 61)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(42, 20)
        Me.TextBox9.TabIndex = 11
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(476, 61)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(42, 20)
        Me.TextBox10.TabIndex = 12
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(45, 85)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox1.TabIndex = 13
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(92, 86)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox2.TabIndex = 14
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(140, 85)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox3.TabIndex = 15
        '
        'ComboBox4
        '
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(188, 86)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox4.TabIndex = 16
        '
        'ComboBox5
        '
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(236, 86)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox5.TabIndex = 17
        '
        'ComboBox6
        '
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Location = New System.Drawing.Point(284, 87)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox6.TabIndex = 18
        '
        'ComboBox7
        '
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Location = New System.Drawing.Point(332, 87)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox7.TabIndex = 19
        '
        'ComboBox8
        '
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Location = New System.Drawing.Point(380, 87)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox8.TabIndex = 20
        '
        'ComboBox9
        '
        Me.ComboBox9.FormattingEnabled = True
        Me.ComboBox9.Location = New System.Drawing.Point(428, 87)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox9.TabIndex = 21
        '
        'ComboBox10
        '
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.Location = New System.Drawing.Point(476, 87)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox10.TabIndex = 22
        '
        'ComboBox11
        '
        Me.ComboBox11.FormattingEnabled = True
        Me.ComboBox11.Location = New System.Drawing.Point(45, 113)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox11.TabIndex = 23
        '
        'ComboBox12
        '
        Me.ComboBox12.FormattingEnabled = True
        Me.ComboBox12.Location = New System.Drawing.Point(92, 114)
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox12.TabIndex = 24
        '
        'ComboBox13
        '
        Me.ComboBox13.FormattingEnabled = True
        Me.ComboBox13.Location = New System.Drawing.Point(140, 113)
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox13.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox13.TabIndex = 25
        '
        'ComboBox14
        '
        Me.ComboBox14.FormattingEnabled = True
        Me.ComboBox14.Location = New System.Drawing.Point(188, 114)
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox14.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox14.TabIndex = 26
        '
        'ComboBox15
        '
        Me.ComboBox15.FormattingEnabled = True
        Me.ComboBox15.Location = New System.Drawing.Point(236, 114)
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox15.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox15.TabIndex = 27
        '
        'ComboBox16
        '
        Me.ComboBox16.FormattingEnabled = True
        Me.ComboBox16.Location = New System.Drawing.Point(284, 115)
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox16.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox16.TabIndex = 28
        '
        'ComboBox17
        '
        Me.ComboBox17.FormattingEnabled = True
        Me.ComboBox17.Location = New System.Drawing.Point(332, 115)
        Me.ComboBox17.Name = "ComboBox17"
        Me.ComboBox17.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox17.TabIndex = 29
        '
        'ComboBox18
        '
        Me.ComboBox18.FormattingEnabled = True
        Me.ComboBox18.Location = New System.Drawing.Point(380, 115)
        Me.ComboBox18.Name = "ComboBox18"
        Me.ComboBox18.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox18.TabIndex = 30
        '
        'ComboBox19
        '
        Me.ComboBox19.FormattingEnabled = True
        Me.ComboBox19.Location = New System.Drawing.Point(428, 116)
        Me.ComboBox19.Name = "ComboBox19"
        Me.ComboBox19.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox19.TabIndex = 31
        '
        'ComboBox20
        '
        Me.ComboBox20.FormattingEnabled = True
        Me.ComboBox20.Location = New System.Drawing.Point(476, 116)
        Me.ComboBox20.Name = "ComboBox20"
        Me.ComboBox20.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox20.TabIndex = 32
        '
        'ComboBox21
        '
        Me.ComboBox21.FormattingEnabled = True
        Me.ComboBox21.Location = New System.Drawing.Point(45, 140)
        Me.ComboBox21.Name = "ComboBox21"
        Me.ComboBox21.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox21.TabIndex = 33
        '
        'ComboBox22
        '
        Me.ComboBox22.FormattingEnabled = True
        Me.ComboBox22.Location = New System.Drawing.Point(92, 140)
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox22.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox22.TabIndex = 34
        '
        'ComboBox23
        '
        Me.ComboBox23.FormattingEnabled = True
        Me.ComboBox23.Location = New System.Drawing.Point(140, 140)
        Me.ComboBox23.Name = "ComboBox23"
        Me.ComboBox23.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox23.TabIndex = 35
        '
        'ComboBox24
        '
        Me.ComboBox24.FormattingEnabled = True
        Me.ComboBox24.Location = New System.Drawing.Point(188, 141)
        Me.ComboBox24.Name = "ComboBox24"
        Me.ComboBox24.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox24.TabIndex = 36
        '
        'ComboBox25
        '
        Me.ComboBox25.FormattingEnabled = True
        Me.ComboBox25.Location = New System.Drawing.Point(236, 141)
        Me.ComboBox25.Name = "ComboBox25"
        Me.ComboBox25.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox25.TabIndex = 37
        '
        'ComboBox26
        '
        Me.ComboBox26.FormattingEnabled = True
        Me.ComboBox26.Location = New System.Drawing.Point(284, 142)
        Me.ComboBox26.Name = "ComboBox26"
        Me.ComboBox26.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox26.TabIndex = 38
        '
        'ComboBox27
        '
        Me.ComboBox27.FormattingEnabled = True
        Me.ComboBox27.Location = New System.Drawing.Point(332, 142)
        Me.ComboBox27.Name = "ComboBox27"
        Me.ComboBox27.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox27.TabIndex = 39
        '
        'ComboBox28
        '
        Me.ComboBox28.FormattingEnabled = True
        Me.ComboBox28.Location = New System.Drawing.Point(380, 141)
        Me.ComboBox28.Name = "ComboBox28"
        Me.ComboBox28.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox28.TabIndex = 40
        '
        'ComboBox29
        '
        Me.ComboBox29.FormattingEnabled = True
        Me.ComboBox29.Location = New System.Drawing.Point(428, 143)
        Me.ComboBox29.Name = "ComboBox29"
        Me.ComboBox29.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox29.TabIndex = 41
        '
        'ComboBox30
        '
        Me.ComboBox30.FormattingEnabled = True
        Me.ComboBox30.Location = New System.Drawing.Point(476, 143)
        Me.ComboBox30.Name = "ComboBox30"
        Me.ComboBox30.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox30.TabIndex = 42
        '
        'FrontierLabelControl2
        '
        Me.FrontierLabelControl2.BackColor = System.Drawing.Color.Transparent
        Me.FrontierLabelControl2.Caption = "Note"
        Me.FrontierLabelControl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FrontierLabelControl2.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl2.Location = New System.Drawing.Point(5, 86)
        Me.FrontierLabelControl2.Name = "FrontierLabelControl2"
        Me.FrontierLabelControl2.Size = New System.Drawing.Size(41, 21)
        Me.FrontierLabelControl2.TabIndex = 43
        Me.FrontierLabelControl2.TabStop = False
        Me.FrontierLabelControl2.Text = "Note"
        '
        'FrontierLabelControl3
        '
        Me.FrontierLabelControl3.BackColor = System.Drawing.Color.Transparent
        Me.FrontierLabelControl3.Caption = "Octave"
        Me.FrontierLabelControl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FrontierLabelControl3.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl3.Location = New System.Drawing.Point(5, 113)
        Me.FrontierLabelControl3.Name = "FrontierLabelControl3"
        Me.FrontierLabelControl3.Size = New System.Drawing.Size(41, 21)
        Me.FrontierLabelControl3.TabIndex = 44
        Me.FrontierLabelControl3.TabStop = False
        Me.FrontierLabelControl3.Text = "Octave"
        '
        'FrontierLabelControl4
        '
        Me.FrontierLabelControl4.BackColor = System.Drawing.Color.Transparent
        Me.FrontierLabelControl4.Caption = "Speed"
        Me.FrontierLabelControl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FrontierLabelControl4.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl4.Location = New System.Drawing.Point(5, 141)
        Me.FrontierLabelControl4.Name = "FrontierLabelControl4"
        Me.FrontierLabelControl4.Size = New System.Drawing.Size(41, 21)
        Me.FrontierLabelControl4.TabIndex = 45
        Me.FrontierLabelControl4.TabStop = False
        Me.FrontierLabelControl4.Text = "Speed"
        '
        'FrontierLabelControl5
        '
        Me.FrontierLabelControl5.BackColor = System.Drawing.Color.Transparent
        Me.FrontierLabelControl5.Caption = "Syllable"
        Me.FrontierLabelControl5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FrontierLabelControl5.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl5.Location = New System.Drawing.Point(5, 60)
        Me.FrontierLabelControl5.Name = "FrontierLabelControl5"
        Me.FrontierLabelControl5.Size = New System.Drawing.Size(41, 21)
        Me.FrontierLabelControl5.TabIndex = 46
        Me.FrontierLabelControl5.TabStop = False
        Me.FrontierLabelControl5.Text = "Syllable"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ComboBox29)
        Me.GroupBox1.Controls.Add(Me.btnSingLine)
        Me.GroupBox1.Controls.Add(Me.BalloonTextbox)
        Me.GroupBox1.Controls.Add(Me.FrontierLabelControl1)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.ComboBox30)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.TextBox3)
        Me.GroupBox1.Controls.Add(Me.ComboBox28)
        Me.GroupBox1.Controls.Add(Me.TextBox4)
        Me.GroupBox1.Controls.Add(Me.ComboBox27)
        Me.GroupBox1.Controls.Add(Me.TextBox5)
        Me.GroupBox1.Controls.Add(Me.ComboBox26)
        Me.GroupBox1.Controls.Add(Me.TextBox6)
        Me.GroupBox1.Controls.Add(Me.ComboBox25)
        Me.GroupBox1.Controls.Add(Me.TextBox7)
        Me.GroupBox1.Controls.Add(Me.ComboBox24)
        Me.GroupBox1.Controls.Add(Me.TextBox8)
        Me.GroupBox1.Controls.Add(Me.ComboBox23)
        Me.GroupBox1.Controls.Add(Me.TextBox9)
        Me.GroupBox1.Controls.Add(Me.ComboBox22)
        Me.GroupBox1.Controls.Add(Me.TextBox10)
        Me.GroupBox1.Controls.Add(Me.ComboBox21)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Controls.Add(Me.ComboBox20)
        Me.GroupBox1.Controls.Add(Me.ComboBox2)
        Me.GroupBox1.Controls.Add(Me.ComboBox19)
        Me.GroupBox1.Controls.Add(Me.ComboBox3)
        Me.GroupBox1.Controls.Add(Me.ComboBox18)
        Me.GroupBox1.Controls.Add(Me.ComboBox4)
        Me.GroupBox1.Controls.Add(Me.ComboBox17)
        Me.GroupBox1.Controls.Add(Me.ComboBox5)
        Me.GroupBox1.Controls.Add(Me.ComboBox16)
        Me.GroupBox1.Controls.Add(Me.ComboBox6)
        Me.GroupBox1.Controls.Add(Me.ComboBox15)
        Me.GroupBox1.Controls.Add(Me.ComboBox7)
        Me.GroupBox1.Controls.Add(Me.ComboBox14)
        Me.GroupBox1.Controls.Add(Me.ComboBox8)
        Me.GroupBox1.Controls.Add(Me.ComboBox13)
        Me.GroupBox1.Controls.Add(Me.ComboBox9)
        Me.GroupBox1.Controls.Add(Me.ComboBox12)
        Me.GroupBox1.Controls.Add(Me.ComboBox10)
        Me.GroupBox1.Controls.Add(Me.ComboBox11)
        Me.GroupBox1.Controls.Add(Me.FrontierLabelControl5)
        Me.GroupBox1.Controls.Add(Me.FrontierLabelControl4)
        Me.GroupBox1.Controls.Add(Me.FrontierLabelControl3)
        Me.GroupBox1.Controls.Add(Me.FrontierLabelControl2)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(526, 187)
        Me.GroupBox1.TabIndex = 47
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.LaTextbox)
        Me.GroupBox2.Controls.Add(Me.TestBtn)
        Me.GroupBox2.Controls.Add(Me.AddToScriptBtn)
        Me.GroupBox2.Controls.Add(Me.OutputTextbox)
        Me.GroupBox2.Controls.Add(Me.KeyGSharp)
        Me.GroupBox2.Controls.Add(Me.KeyFSharp)
        Me.GroupBox2.Controls.Add(Me.KeyDSharp)
        Me.GroupBox2.Controls.Add(Me.KeyCSharp)
        Me.GroupBox2.Controls.Add(Me.KeyB)
        Me.GroupBox2.Controls.Add(Me.KeyA)
        Me.GroupBox2.Controls.Add(Me.KeyG)
        Me.GroupBox2.Controls.Add(Me.KeyF)
        Me.GroupBox2.Controls.Add(Me.KeyE)
        Me.GroupBox2.Controls.Add(Me.KeyD)
        Me.GroupBox2.Controls.Add(Me.KeyC)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 197)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(526, 174)
        Me.GroupBox2.TabIndex = 48
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Piano"
        '
        'KeyGSharp
        '
        Me.KeyGSharp.BackgroundImage = CType(resources.GetObject("KeyGSharp.BackgroundImage"), System.Drawing.Image)
        Me.KeyGSharp.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.KeyGSharp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.KeyGSharp.ForeColor = System.Drawing.Color.White
        Me.KeyGSharp.Location = New System.Drawing.Point(198, 19)
        Me.KeyGSharp.Name = "KeyGSharp"
        Me.KeyGSharp.Size = New System.Drawing.Size(42, 96)
        Me.KeyGSharp.TabIndex = 11
        Me.KeyGSharp.Text = "G#"
        Me.KeyGSharp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.KeyGSharp.UseVisualStyleBackColor = True
        '
        'KeyFSharp
        '
        Me.KeyFSharp.BackgroundImage = CType(resources.GetObject("KeyFSharp.BackgroundImage"), System.Drawing.Image)
        Me.KeyFSharp.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.KeyFSharp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.KeyFSharp.ForeColor = System.Drawing.Color.White
        Me.KeyFSharp.Location = New System.Drawing.Point(148, 19)
        Me.KeyFSharp.Name = "KeyFSharp"
        Me.KeyFSharp.Size = New System.Drawing.Size(42, 96)
        Me.KeyFSharp.TabIndex = 10
        Me.KeyFSharp.Text = "F#"
        Me.KeyFSharp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.KeyFSharp.UseVisualStyleBackColor = True
        '
        'KeyDSharp
        '
        Me.KeyDSharp.BackgroundImage = CType(resources.GetObject("KeyDSharp.BackgroundImage"), System.Drawing.Image)
        Me.KeyDSharp.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.KeyDSharp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.KeyDSharp.ForeColor = System.Drawing.Color.White
        Me.KeyDSharp.Location = New System.Drawing.Point(75, 19)
        Me.KeyDSharp.Name = "KeyDSharp"
        Me.KeyDSharp.Size = New System.Drawing.Size(42, 96)
        Me.KeyDSharp.TabIndex = 9
        Me.KeyDSharp.Text = "D#"
        Me.KeyDSharp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.KeyDSharp.UseVisualStyleBackColor = True
        '
        'KeyCSharp
        '
        Me.KeyCSharp.BackgroundImage = CType(resources.GetObject("KeyCSharp.BackgroundImage"), System.Drawing.Image)
        Me.KeyCSharp.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.KeyCSharp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.KeyCSharp.ForeColor = System.Drawing.Color.White
        Me.KeyCSharp.Location = New System.Drawing.Point(26, 19)
        Me.KeyCSharp.Name = "KeyCSharp"
        Me.KeyCSharp.Size = New System.Drawing.Size(42, 96)
        Me.KeyCSharp.TabIndex = 8
        Me.KeyCSharp.Text = "C#"
        Me.KeyCSharp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.KeyCSharp.UseVisualStyleBackColor = True
        '
        'KeyB
        '
        Me.KeyB.BackgroundImage = CType(resources.GetObject("KeyB.BackgroundImage"), System.Drawing.Image)
        Me.KeyB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.KeyB.Location = New System.Drawing.Point(245, 19)
        Me.KeyB.Name = "KeyB"
        Me.KeyB.Size = New System.Drawing.Size(41, 148)
        Me.KeyB.TabIndex = 6
        Me.KeyB.Text = "B"
        Me.KeyB.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.KeyB.UseVisualStyleBackColor = True
        '
        'KeyA
        '
        Me.KeyA.BackgroundImage = CType(resources.GetObject("KeyA.BackgroundImage"), System.Drawing.Image)
        Me.KeyA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.KeyA.Location = New System.Drawing.Point(205, 19)
        Me.KeyA.Name = "KeyA"
        Me.KeyA.Size = New System.Drawing.Size(41, 148)
        Me.KeyA.TabIndex = 5
        Me.KeyA.Text = "A"
        Me.KeyA.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.KeyA.UseVisualStyleBackColor = True
        '
        'KeyG
        '
        Me.KeyG.BackgroundImage = CType(resources.GetObject("KeyG.BackgroundImage"), System.Drawing.Image)
        Me.KeyG.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.KeyG.Location = New System.Drawing.Point(165, 19)
        Me.KeyG.Name = "KeyG"
        Me.KeyG.Size = New System.Drawing.Size(41, 148)
        Me.KeyG.TabIndex = 4
        Me.KeyG.Text = "G"
        Me.KeyG.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.KeyG.UseVisualStyleBackColor = True
        '
        'KeyF
        '
        Me.KeyF.BackgroundImage = CType(resources.GetObject("KeyF.BackgroundImage"), System.Drawing.Image)
        Me.KeyF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.KeyF.Location = New System.Drawing.Point(125, 19)
        Me.KeyF.Name = "KeyF"
        Me.KeyF.Size = New System.Drawing.Size(41, 148)
        Me.KeyF.TabIndex = 3
        Me.KeyF.Text = "F"
        Me.KeyF.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.KeyF.UseVisualStyleBackColor = True
        '
        'KeyE
        '
        Me.KeyE.BackgroundImage = CType(resources.GetObject("KeyE.BackgroundImage"), System.Drawing.Image)
        Me.KeyE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.KeyE.Location = New System.Drawing.Point(85, 19)
        Me.KeyE.Name = "KeyE"
        Me.KeyE.Size = New System.Drawing.Size(41, 148)
        Me.KeyE.TabIndex = 2
        Me.KeyE.Text = "E"
        Me.KeyE.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.KeyE.UseVisualStyleBackColor = True
        '
        'KeyD
        '
        Me.KeyD.BackgroundImage = CType(resources.GetObject("KeyD.BackgroundImage"), System.Drawing.Image)
        Me.KeyD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.KeyD.Location = New System.Drawing.Point(45, 19)
        Me.KeyD.Name = "KeyD"
        Me.KeyD.Size = New System.Drawing.Size(41, 148)
        Me.KeyD.TabIndex = 1
        Me.KeyD.Text = "D"
        Me.KeyD.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.KeyD.UseVisualStyleBackColor = True
        '
        'KeyC
        '
        Me.KeyC.BackgroundImage = CType(resources.GetObject("KeyC.BackgroundImage"), System.Drawing.Image)
        Me.KeyC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.KeyC.Location = New System.Drawing.Point(5, 19)
        Me.KeyC.Name = "KeyC"
        Me.KeyC.Size = New System.Drawing.Size(41, 148)
        Me.KeyC.TabIndex = 0
        Me.KeyC.Text = "C"
        Me.KeyC.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.KeyC.UseVisualStyleBackColor = True
        '
        'OutputTextbox
        '
        Me.OutputTextbox.Location = New System.Drawing.Point(292, 46)
        Me.OutputTextbox.Multiline = True
        Me.OutputTextbox.Name = "OutputTextbox"
        Me.OutputTextbox.Size = New System.Drawing.Size(226, 121)
        Me.OutputTextbox.TabIndex = 12
        '
        'AddToScriptBtn
        '
        Me.AddToScriptBtn.Location = New System.Drawing.Point(428, 17)
        Me.AddToScriptBtn.Name = "AddToScriptBtn"
        Me.AddToScriptBtn.Size = New System.Drawing.Size(90, 23)
        Me.AddToScriptBtn.TabIndex = 14
        Me.AddToScriptBtn.Text = "Add to Script"
        Me.AddToScriptBtn.UseVisualStyleBackColor = True
        '
        'TestBtn
        '
        Me.TestBtn.Location = New System.Drawing.Point(383, 18)
        Me.TestBtn.Name = "TestBtn"
        Me.TestBtn.Size = New System.Drawing.Size(39, 23)
        Me.TestBtn.TabIndex = 15
        Me.TestBtn.Text = "Test"
        Me.TestBtn.UseVisualStyleBackColor = True
        '
        'LaTextbox
        '
        Me.LaTextbox.Location = New System.Drawing.Point(332, 20)
        Me.LaTextbox.Name = "LaTextbox"
        Me.LaTextbox.Size = New System.Drawing.Size(45, 20)
        Me.LaTextbox.TabIndex = 16
        Me.LaTextbox.Text = "La"
        '
        'SingAgent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(546, 383)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "SingAgent"
        Me.Text = "Sing (Agent)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSingLine As System.Windows.Forms.Button
    Friend WithEvents BalloonTextbox As System.Windows.Forms.TextBox
    Friend WithEvents FrontierLabelControl1 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox11 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox13 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox14 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox15 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox16 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox17 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox18 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox19 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox20 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox21 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox22 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox23 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox24 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox25 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox26 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox27 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox28 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox29 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox30 As System.Windows.Forms.ComboBox
    Friend WithEvents FrontierLabelControl2 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierLabelControl3 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierLabelControl4 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierLabelControl5 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents KeyGSharp As System.Windows.Forms.Button
    Friend WithEvents KeyFSharp As System.Windows.Forms.Button
    Friend WithEvents KeyDSharp As System.Windows.Forms.Button
    Friend WithEvents KeyCSharp As System.Windows.Forms.Button
    Friend WithEvents KeyB As System.Windows.Forms.Button
    Friend WithEvents KeyA As System.Windows.Forms.Button
    Friend WithEvents KeyG As System.Windows.Forms.Button
    Friend WithEvents KeyF As System.Windows.Forms.Button
    Friend WithEvents KeyE As System.Windows.Forms.Button
    Friend WithEvents KeyD As System.Windows.Forms.Button
    Friend WithEvents KeyC As System.Windows.Forms.Button
    Friend WithEvents AddToScriptBtn As System.Windows.Forms.Button
    Friend WithEvents OutputTextbox As System.Windows.Forms.TextBox
    Friend WithEvents TestBtn As System.Windows.Forms.Button
    Friend WithEvents LaTextbox As System.Windows.Forms.TextBox
End Class
