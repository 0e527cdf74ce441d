<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScreenEffects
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScreenEffects))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.AddToScriptBtn = New System.Windows.Forms.Button()
        Me.FrontierLabelControl1 = New FrontierUtopia.FrontierLabelControl()
        Me.ColorPanel = New System.Windows.Forms.Panel()
        Me.ColorSelectBtn = New System.Windows.Forms.Button()
        Me.msBox = New System.Windows.Forms.TextBox()
        Me.FrontierLabelControl2 = New FrontierUtopia.FrontierLabelControl()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.FrontierLabelControl2)
        Me.GroupBox1.Controls.Add(Me.msBox)
        Me.GroupBox1.Controls.Add(Me.ColorSelectBtn)
        Me.GroupBox1.Controls.Add(Me.ColorPanel)
        Me.GroupBox1.Controls.Add(Me.FrontierLabelControl1)
        Me.GroupBox1.Controls.Add(Me.AddToScriptBtn)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(398, 138)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "EARLY BETA FEATURE"
        '
        'AddToScriptBtn
        '
        Me.AddToScriptBtn.Location = New System.Drawing.Point(294, 37)
        Me.AddToScriptBtn.Name = "AddToScriptBtn"
        Me.AddToScriptBtn.Size = New System.Drawing.Size(99, 23)
        Me.AddToScriptBtn.TabIndex = 0
        Me.AddToScriptBtn.Text = "Add to Script"
        Me.AddToScriptBtn.UseVisualStyleBackColor = True
        '
        'FrontierLabelControl1
        '
        Me.FrontierLabelControl1.BackColor = System.Drawing.Color.Transparent
        Me.FrontierLabelControl1.Caption = "Tint"
        Me.FrontierLabelControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FrontierLabelControl1.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl1.Location = New System.Drawing.Point(6, 43)
        Me.FrontierLabelControl1.Name = "FrontierLabelControl1"
        Me.FrontierLabelControl1.Size = New System.Drawing.Size(26, 20)
        Me.FrontierLabelControl1.TabIndex = 1
        Me.FrontierLabelControl1.TabStop = False
        Me.FrontierLabelControl1.Text = "Tint"
        '
        'ColorPanel
        '
        Me.ColorPanel.Location = New System.Drawing.Point(39, 40)
        Me.ColorPanel.Name = "ColorPanel"
        Me.ColorPanel.Size = New System.Drawing.Size(106, 22)
        Me.ColorPanel.TabIndex = 2
        '
        'ColorSelectBtn
        '
        Me.ColorSelectBtn.Location = New System.Drawing.Point(151, 39)
        Me.ColorSelectBtn.Name = "ColorSelectBtn"
        Me.ColorSelectBtn.Size = New System.Drawing.Size(44, 23)
        Me.ColorSelectBtn.TabIndex = 3
        Me.ColorSelectBtn.Text = "..."
        Me.ColorSelectBtn.UseVisualStyleBackColor = True
        '
        'msBox
        '
        Me.msBox.Location = New System.Drawing.Point(201, 40)
        Me.msBox.Name = "msBox"
        Me.msBox.Size = New System.Drawing.Size(64, 20)
        Me.msBox.TabIndex = 4
        '
        'FrontierLabelControl2
        '
        Me.FrontierLabelControl2.BackColor = System.Drawing.Color.Transparent
        Me.FrontierLabelControl2.Caption = "ms"
        Me.FrontierLabelControl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FrontierLabelControl2.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl2.Location = New System.Drawing.Point(271, 40)
        Me.FrontierLabelControl2.Name = "FrontierLabelControl2"
        Me.FrontierLabelControl2.Size = New System.Drawing.Size(17, 20)
        Me.FrontierLabelControl2.TabIndex = 5
        Me.FrontierLabelControl2.TabStop = False
        Me.FrontierLabelControl2.Text = "ms"
        '
        'ScreenEffects
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(437, 180)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ScreenEffects"
        Me.Text = "Screen Effects"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents FrontierLabelControl2 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents msBox As System.Windows.Forms.TextBox
    Friend WithEvents ColorSelectBtn As System.Windows.Forms.Button
    Friend WithEvents ColorPanel As System.Windows.Forms.Panel
    Friend WithEvents FrontierLabelControl1 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents AddToScriptBtn As System.Windows.Forms.Button
End Class
