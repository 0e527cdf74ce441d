<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Rgnwnd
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Rgnwnd))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.FrontierBigOfficeButtonControl1 = New FrontierUtopia.FrontierBigOfficeButtonControl()
        Me.FrontierLabelControl4 = New FrontierUtopia.FrontierLabelControl()
        Me.FrontierOfficeButtonControl4 = New FrontierUtopia.FrontierOfficeButtonControl()
        Me.FrontierOfficeButtonControl1 = New FrontierUtopia.FrontierOfficeButtonControl()
        Me.FrontierOfficeButtonControl3 = New FrontierUtopia.FrontierOfficeButtonControl()
        Me.FrontierOfficeButtonControl2 = New FrontierUtopia.FrontierOfficeButtonControl()
        Me.FrontierRgnwndControl2 = New FrontierUtopia.FrontierRgnwndControl()
        Me.Panel2.SuspendLayout()
        Me.FrontierRgnwndControl2.SuspendLayout()
        Me.SuspendLayout()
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
        Me.Panel2.Location = New System.Drawing.Point(1, 2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(262, 189)
        Me.Panel2.TabIndex = 46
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
        Me.FrontierOfficeButtonControl2.Caption = "Start a new script..."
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
        '
        '
        Me.FrontierRgnwndControl2.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.FrontierRgnwndControl2.ContentPanel.Location = New System.Drawing.Point(9, 9)
        Me.FrontierRgnwndControl2.ContentPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.FrontierRgnwndControl2.ContentPanel.Name = "ContentPanel"
        Me.FrontierRgnwndControl2.ContentPanel.Size = New System.Drawing.Size(242, 159)
        Me.FrontierRgnwndControl2.ContentPanel.TabIndex = 0
        Me.FrontierRgnwndControl2.CornerRadius = 14
        Me.FrontierRgnwndControl2.DipBaseShift = -10
        Me.FrontierRgnwndControl2.DipBaseWidth = 16
        Me.FrontierRgnwndControl2.DipHeight = 11
        Me.FrontierRgnwndControl2.DipOffset = -10
        Me.FrontierRgnwndControl2.DipSide = FrontierUtopia.FrontierRgnwndControl.DipSideEnum.Bottom
        Me.FrontierRgnwndControl2.DipStyle = FrontierUtopia.FrontierRgnwndControl.DipStyleEnum.Rectangle
        Me.FrontierRgnwndControl2.Location = New System.Drawing.Point(0, 0)
        Me.FrontierRgnwndControl2.Name = "FrontierRgnwndControl2"
        Me.FrontierRgnwndControl2.Padding = New System.Windows.Forms.Padding(9, 9, 9, 20)
        Me.FrontierRgnwndControl2.Size = New System.Drawing.Size(260, 187)
        Me.FrontierRgnwndControl2.TabIndex = 19
        '
        'Rgnwnd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Maroon
        Me.ClientSize = New System.Drawing.Size(275, 203)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Rgnwnd"
        Me.Text = "Rgnwnd"
        Me.TransparencyKey = System.Drawing.Color.Maroon
        Me.Panel2.ResumeLayout(False)
        Me.FrontierRgnwndControl2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents FrontierBigOfficeButtonControl1 As FrontierUtopia.FrontierBigOfficeButtonControl
    Friend WithEvents FrontierLabelControl4 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierOfficeButtonControl4 As FrontierUtopia.FrontierOfficeButtonControl
    Friend WithEvents FrontierOfficeButtonControl1 As FrontierUtopia.FrontierOfficeButtonControl
    Friend WithEvents FrontierOfficeButtonControl3 As FrontierUtopia.FrontierOfficeButtonControl
    Friend WithEvents FrontierOfficeButtonControl2 As FrontierUtopia.FrontierOfficeButtonControl
    Friend WithEvents FrontierRgnwndControl2 As FrontierUtopia.FrontierRgnwndControl
End Class
