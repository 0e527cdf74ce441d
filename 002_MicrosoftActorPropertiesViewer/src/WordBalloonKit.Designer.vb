<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WordBalloonKit
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WordBalloonKit))
        Me.FrontierRgnwndControl1 = New FrontierUtopia.FrontierRgnwndControl()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.FrontierLabelControl6 = New FrontierUtopia.FrontierLabelControl()
        Me.FrontierEditControl6 = New FrontierUtopia.FrontierEditControl()
        Me.FrontierLabelControl5 = New FrontierUtopia.FrontierLabelControl()
        Me.FrontierEditControl5 = New FrontierUtopia.FrontierEditControl()
        Me.FrontierLabelControl4 = New FrontierUtopia.FrontierLabelControl()
        Me.FrontierEditControl4 = New FrontierUtopia.FrontierEditControl()
        Me.FrontierLabelControl3 = New FrontierUtopia.FrontierLabelControl()
        Me.FrontierEditControl3 = New FrontierUtopia.FrontierEditControl()
        Me.FrontierLabelControl2 = New FrontierUtopia.FrontierLabelControl()
        Me.FrontierEditControl2 = New FrontierUtopia.FrontierEditControl()
        Me.FrontierLabelControl1 = New FrontierUtopia.FrontierLabelControl()
        Me.FrontierEditControl1 = New FrontierUtopia.FrontierEditControl()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.GroupBox1.SuspendLayout()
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
        Me.FrontierRgnwndControl1.ContentPanel.Location = New System.Drawing.Point(9, 9)
        Me.FrontierRgnwndControl1.ContentPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.FrontierRgnwndControl1.ContentPanel.Name = ""
        Me.FrontierRgnwndControl1.ContentPanel.Size = New System.Drawing.Size(263, 92)
        Me.FrontierRgnwndControl1.ContentPanel.TabIndex = 0
        Me.FrontierRgnwndControl1.CornerRadius = 14
        Me.FrontierRgnwndControl1.DipBaseShift = 0
        Me.FrontierRgnwndControl1.DipBaseWidth = 16
        Me.FrontierRgnwndControl1.DipHeight = 10
        Me.FrontierRgnwndControl1.DipOffset = 0
        Me.FrontierRgnwndControl1.DipSide = FrontierUtopia.FrontierRgnwndControl.DipSideEnum.Bottom
        Me.FrontierRgnwndControl1.DipStyle = FrontierUtopia.FrontierRgnwndControl.DipStyleEnum.Default
        Me.FrontierRgnwndControl1.Location = New System.Drawing.Point(6, 19)
        Me.FrontierRgnwndControl1.Name = "FrontierRgnwndControl1"
        Me.FrontierRgnwndControl1.Padding = New System.Windows.Forms.Padding(9, 9, 9, 19)
        Me.FrontierRgnwndControl1.Size = New System.Drawing.Size(281, 120)
        Me.FrontierRgnwndControl1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.FrontierLabelControl6)
        Me.GroupBox1.Controls.Add(Me.FrontierEditControl6)
        Me.GroupBox1.Controls.Add(Me.FrontierLabelControl5)
        Me.GroupBox1.Controls.Add(Me.FrontierEditControl5)
        Me.GroupBox1.Controls.Add(Me.FrontierLabelControl4)
        Me.GroupBox1.Controls.Add(Me.FrontierEditControl4)
        Me.GroupBox1.Controls.Add(Me.FrontierLabelControl3)
        Me.GroupBox1.Controls.Add(Me.FrontierEditControl3)
        Me.GroupBox1.Controls.Add(Me.FrontierLabelControl2)
        Me.GroupBox1.Controls.Add(Me.FrontierEditControl2)
        Me.GroupBox1.Controls.Add(Me.FrontierLabelControl1)
        Me.GroupBox1.Controls.Add(Me.FrontierEditControl1)
        Me.GroupBox1.Controls.Add(Me.FrontierRgnwndControl1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(293, 256)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(212, 228)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "BorderColor"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(212, 175)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "BackColor"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'FrontierLabelControl6
        '
        Me.FrontierLabelControl6.BackColor = System.Drawing.Color.Transparent
        Me.FrontierLabelControl6.Caption = "Dip wid."
        Me.FrontierLabelControl6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FrontierLabelControl6.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl6.Location = New System.Drawing.Point(145, 150)
        Me.FrontierLabelControl6.Name = "FrontierLabelControl6"
        Me.FrontierLabelControl6.Size = New System.Drawing.Size(76, 20)
        Me.FrontierLabelControl6.TabIndex = 12
        Me.FrontierLabelControl6.TabStop = False
        '
        'FrontierEditControl6
        '
        Me.FrontierEditControl6.BackColor = System.Drawing.Color.White
        Me.FrontierEditControl6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.FrontierEditControl6.ForeColor = System.Drawing.Color.Black
        Me.FrontierEditControl6.Location = New System.Drawing.Point(145, 176)
        Me.FrontierEditControl6.Name = "FrontierEditControl6"
        Me.FrontierEditControl6.Size = New System.Drawing.Size(54, 22)
        Me.FrontierEditControl6.TabIndex = 11
        '
        'FrontierLabelControl5
        '
        Me.FrontierLabelControl5.BackColor = System.Drawing.Color.Transparent
        Me.FrontierLabelControl5.Caption = "Corner rad."
        Me.FrontierLabelControl5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FrontierLabelControl5.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl5.Location = New System.Drawing.Point(145, 202)
        Me.FrontierLabelControl5.Name = "FrontierLabelControl5"
        Me.FrontierLabelControl5.Size = New System.Drawing.Size(76, 20)
        Me.FrontierLabelControl5.TabIndex = 10
        Me.FrontierLabelControl5.TabStop = False
        '
        'FrontierEditControl5
        '
        Me.FrontierEditControl5.BackColor = System.Drawing.Color.White
        Me.FrontierEditControl5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.FrontierEditControl5.ForeColor = System.Drawing.Color.Black
        Me.FrontierEditControl5.Location = New System.Drawing.Point(145, 228)
        Me.FrontierEditControl5.Name = "FrontierEditControl5"
        Me.FrontierEditControl5.Size = New System.Drawing.Size(54, 22)
        Me.FrontierEditControl5.TabIndex = 9
        '
        'FrontierLabelControl4
        '
        Me.FrontierLabelControl4.BackColor = System.Drawing.Color.Transparent
        Me.FrontierLabelControl4.Caption = "Border wid."
        Me.FrontierLabelControl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FrontierLabelControl4.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl4.Location = New System.Drawing.Point(76, 150)
        Me.FrontierLabelControl4.Name = "FrontierLabelControl4"
        Me.FrontierLabelControl4.Size = New System.Drawing.Size(76, 20)
        Me.FrontierLabelControl4.TabIndex = 8
        Me.FrontierLabelControl4.TabStop = False
        '
        'FrontierEditControl4
        '
        Me.FrontierEditControl4.BackColor = System.Drawing.Color.White
        Me.FrontierEditControl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.FrontierEditControl4.ForeColor = System.Drawing.Color.Black
        Me.FrontierEditControl4.Location = New System.Drawing.Point(76, 176)
        Me.FrontierEditControl4.Name = "FrontierEditControl4"
        Me.FrontierEditControl4.Size = New System.Drawing.Size(54, 22)
        Me.FrontierEditControl4.TabIndex = 7
        '
        'FrontierLabelControl3
        '
        Me.FrontierLabelControl3.BackColor = System.Drawing.Color.Transparent
        Me.FrontierLabelControl3.Caption = "Dip shift"
        Me.FrontierLabelControl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FrontierLabelControl3.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl3.Location = New System.Drawing.Point(76, 202)
        Me.FrontierLabelControl3.Name = "FrontierLabelControl3"
        Me.FrontierLabelControl3.Size = New System.Drawing.Size(76, 20)
        Me.FrontierLabelControl3.TabIndex = 6
        Me.FrontierLabelControl3.TabStop = False
        '
        'FrontierEditControl3
        '
        Me.FrontierEditControl3.BackColor = System.Drawing.Color.White
        Me.FrontierEditControl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.FrontierEditControl3.ForeColor = System.Drawing.Color.Black
        Me.FrontierEditControl3.Location = New System.Drawing.Point(76, 228)
        Me.FrontierEditControl3.Name = "FrontierEditControl3"
        Me.FrontierEditControl3.Size = New System.Drawing.Size(54, 22)
        Me.FrontierEditControl3.TabIndex = 5
        '
        'FrontierLabelControl2
        '
        Me.FrontierLabelControl2.BackColor = System.Drawing.Color.Transparent
        Me.FrontierLabelControl2.Caption = "Dip height"
        Me.FrontierLabelControl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FrontierLabelControl2.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl2.Location = New System.Drawing.Point(7, 202)
        Me.FrontierLabelControl2.Name = "FrontierLabelControl2"
        Me.FrontierLabelControl2.Size = New System.Drawing.Size(76, 20)
        Me.FrontierLabelControl2.TabIndex = 4
        Me.FrontierLabelControl2.TabStop = False
        '
        'FrontierEditControl2
        '
        Me.FrontierEditControl2.BackColor = System.Drawing.Color.White
        Me.FrontierEditControl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.FrontierEditControl2.ForeColor = System.Drawing.Color.Black
        Me.FrontierEditControl2.Location = New System.Drawing.Point(7, 228)
        Me.FrontierEditControl2.Name = "FrontierEditControl2"
        Me.FrontierEditControl2.Size = New System.Drawing.Size(54, 22)
        Me.FrontierEditControl2.TabIndex = 3
        '
        'FrontierLabelControl1
        '
        Me.FrontierLabelControl1.BackColor = System.Drawing.Color.Transparent
        Me.FrontierLabelControl1.Caption = "Dip offset"
        Me.FrontierLabelControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FrontierLabelControl1.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl1.Location = New System.Drawing.Point(6, 150)
        Me.FrontierLabelControl1.Name = "FrontierLabelControl1"
        Me.FrontierLabelControl1.Size = New System.Drawing.Size(76, 20)
        Me.FrontierLabelControl1.TabIndex = 2
        Me.FrontierLabelControl1.TabStop = False
        '
        'FrontierEditControl1
        '
        Me.FrontierEditControl1.BackColor = System.Drawing.Color.White
        Me.FrontierEditControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.FrontierEditControl1.ForeColor = System.Drawing.Color.Black
        Me.FrontierEditControl1.Location = New System.Drawing.Point(7, 176)
        Me.FrontierEditControl1.Name = "FrontierEditControl1"
        Me.FrontierEditControl1.Size = New System.Drawing.Size(54, 22)
        Me.FrontierEditControl1.TabIndex = 1
        '
        'WordBalloonKit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(317, 281)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(333, 320)
        Me.MinimumSize = New System.Drawing.Size(333, 320)
        Me.Name = "WordBalloonKit"
        Me.Text = "Word Balloon Testkit"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FrontierRgnwndControl1 As FrontierUtopia.FrontierRgnwndControl
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents FrontierLabelControl1 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierEditControl1 As FrontierUtopia.FrontierEditControl
    Friend WithEvents FrontierLabelControl2 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierEditControl2 As FrontierUtopia.FrontierEditControl
    Friend WithEvents FrontierLabelControl6 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierEditControl6 As FrontierUtopia.FrontierEditControl
    Friend WithEvents FrontierLabelControl5 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierEditControl5 As FrontierUtopia.FrontierEditControl
    Friend WithEvents FrontierLabelControl4 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierEditControl4 As FrontierUtopia.FrontierEditControl
    Friend WithEvents FrontierLabelControl3 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierEditControl3 As FrontierUtopia.FrontierEditControl
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
End Class
