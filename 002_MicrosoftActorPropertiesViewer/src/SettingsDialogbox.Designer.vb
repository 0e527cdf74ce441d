<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsDialogbox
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsDialogbox))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnListBack = New System.Windows.Forms.Button()
        Me.btnListFore = New System.Windows.Forms.Button()
        Me.btnTransparency = New System.Windows.Forms.Button()
        Me.chkHideGuide = New System.Windows.Forms.CheckBox()
        Me.chkWelcome = New System.Windows.Forms.CheckBox()
        Me.txtAssistant = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tools list background:"
        '
        'btnListBack
        '
        Me.btnListBack.Location = New System.Drawing.Point(200, 12)
        Me.btnListBack.Name = "btnListBack"
        Me.btnListBack.Size = New System.Drawing.Size(100, 23)
        Me.btnListBack.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Tools list text:"
        '
        'btnListFore
        '
        Me.btnListFore.Location = New System.Drawing.Point(200, 41)
        Me.btnListFore.Name = "btnListFore"
        Me.btnListFore.Size = New System.Drawing.Size(100, 23)
        Me.btnListFore.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(142, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Default transparency color:"
        '
        'btnTransparency
        '
        Me.btnTransparency.Location = New System.Drawing.Point(200, 70)
        Me.btnTransparency.Name = "btnTransparency"
        Me.btnTransparency.Size = New System.Drawing.Size(100, 23)
        Me.btnTransparency.TabIndex = 5
        '
        'chkHideGuide
        '
        Me.chkHideGuide.AutoSize = True
        Me.chkHideGuide.Location = New System.Drawing.Point(15, 104)
        Me.chkHideGuide.Name = "chkHideGuide"
        Me.chkHideGuide.Size = New System.Drawing.Size(190, 17)
        Me.chkHideGuide.TabIndex = 6
        Me.chkHideGuide.Text = "Hide the guide when scripting"
        Me.chkHideGuide.UseVisualStyleBackColor = True
        '
        'chkWelcome
        '
        Me.chkWelcome.AutoSize = True
        Me.chkWelcome.Location = New System.Drawing.Point(15, 127)
        Me.chkWelcome.Name = "chkWelcome"
        Me.chkWelcome.Size = New System.Drawing.Size(200, 17)
        Me.chkWelcome.TabIndex = 7
        Me.chkWelcome.Text = "Show the welcome window at startup"
        Me.chkWelcome.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 155)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Assistant actor file:"
        '
        'txtAssistant
        '
        Me.txtAssistant.Location = New System.Drawing.Point(15, 171)
        Me.txtAssistant.Name = "txtAssistant"
        Me.txtAssistant.Size = New System.Drawing.Size(285, 20)
        Me.txtAssistant.TabIndex = 9
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(144, 205)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 10
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(225, 205)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'SettingsDialogbox
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(312, 240)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtAssistant)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkWelcome)
        Me.Controls.Add(Me.chkHideGuide)
        Me.Controls.Add(Me.btnTransparency)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnListFore)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnListBack)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "SettingsDialogbox"
        Me.Text = "Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnListBack As System.Windows.Forms.Button
    Friend WithEvents btnListFore As System.Windows.Forms.Button
    Friend WithEvents btnTransparency As System.Windows.Forms.Button
    Friend WithEvents chkHideGuide As System.Windows.Forms.CheckBox
    Friend WithEvents chkWelcome As System.Windows.Forms.CheckBox
    Friend WithEvents txtAssistant As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
End Class
