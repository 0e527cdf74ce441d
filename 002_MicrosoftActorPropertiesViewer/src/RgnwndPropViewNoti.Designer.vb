<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RgnwndPropViewNoti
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RgnwndPropViewNoti))
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.FrontierLabelControl6 = New FrontierUtopia.FrontierLabelControl()
        Me.FrontierRgnwndControl4 = New FrontierUtopia.FrontierRgnwndControl()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.FrontierLabelControl6)
        Me.Panel5.Controls.Add(Me.FrontierRgnwndControl4)
        Me.Panel5.Location = New System.Drawing.Point(0, 1)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(288, 74)
        Me.Panel5.TabIndex = 37
        '
        'FrontierLabelControl6
        '
        Me.FrontierLabelControl6.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FrontierLabelControl6.Caption = "These controls are for the Properties Viewer!"
        Me.FrontierLabelControl6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrontierLabelControl6.ForeColor = System.Drawing.Color.Black
        Me.FrontierLabelControl6.Location = New System.Drawing.Point(7, 29)
        Me.FrontierLabelControl6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.FrontierLabelControl6.Name = "FrontierLabelControl6"
        Me.FrontierLabelControl6.Size = New System.Drawing.Size(272, 20)
        Me.FrontierLabelControl6.TabIndex = 32
        Me.FrontierLabelControl6.TabStop = False
        '
        'FrontierRgnwndControl4
        '
        Me.FrontierRgnwndControl4.BackColor = System.Drawing.Color.Transparent
        Me.FrontierRgnwndControl4.BalloonBackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FrontierRgnwndControl4.BalloonBorderColor = System.Drawing.Color.Black
        Me.FrontierRgnwndControl4.BorderWidth = 1
        '
        '
        '
        Me.FrontierRgnwndControl4.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.FrontierRgnwndControl4.ContentPanel.Location = New System.Drawing.Point(9, 19)
        Me.FrontierRgnwndControl4.ContentPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.FrontierRgnwndControl4.ContentPanel.Name = ""
        Me.FrontierRgnwndControl4.ContentPanel.Size = New System.Drawing.Size(264, 35)
        Me.FrontierRgnwndControl4.ContentPanel.TabIndex = 0
        Me.FrontierRgnwndControl4.CornerRadius = 14
        Me.FrontierRgnwndControl4.DipBaseShift = 0
        Me.FrontierRgnwndControl4.DipBaseWidth = 16
        Me.FrontierRgnwndControl4.DipHeight = 10
        Me.FrontierRgnwndControl4.DipOffset = 0
        Me.FrontierRgnwndControl4.DipSide = FrontierUtopia.FrontierRgnwndControl.DipSideEnum.bottom
        Me.FrontierRgnwndControl4.DipStyle = FrontierUtopia.FrontierRgnwndControl.DipStyleEnum.Tinted
        Me.FrontierRgnwndControl4.Location = New System.Drawing.Point(3, 3)
        Me.FrontierRgnwndControl4.Name = "FrontierRgnwndControl4"
        Me.FrontierRgnwndControl4.Padding = New System.Windows.Forms.Padding(9, 19, 9, 9)
        Me.FrontierRgnwndControl4.Size = New System.Drawing.Size(282, 63)
        Me.FrontierRgnwndControl4.TabIndex = 35
        '
        'RgnwndPropViewNoti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Maroon
        Me.ClientSize = New System.Drawing.Size(289, 77)
        Me.Controls.Add(Me.Panel5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "RgnwndPropViewNoti"
        Me.Text = "RgnwndPropViewNoti"
        Me.TransparencyKey = System.Drawing.Color.Maroon
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents FrontierLabelControl6 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierRgnwndControl4 As FrontierUtopia.FrontierRgnwndControl
End Class
