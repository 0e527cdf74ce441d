<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnExportPose = New System.Windows.Forms.Button()
        Me.btnPreviewPose = New System.Windows.Forms.Button()
        Me.FrontierActorControl1 = New FrontierUtopia.FrontierActorControl()
        Me.cboActions = New System.Windows.Forms.ComboBox()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.lblMeta = New System.Windows.Forms.Label()
        Me.progress = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'btnLoad
        '
        Me.btnLoad.Location = New System.Drawing.Point(116, 308)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(75, 23)
        Me.btnLoad.TabIndex = 0
        Me.btnLoad.Text = "Load..."
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(23, 29)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnExportPose
        '
        Me.btnExportPose.Location = New System.Drawing.Point(204, 253)
        Me.btnExportPose.Name = "btnExportPose"
        Me.btnExportPose.Size = New System.Drawing.Size(75, 23)
        Me.btnExportPose.TabIndex = 2
        Me.btnExportPose.Text = "Export Pose"
        Me.btnExportPose.UseVisualStyleBackColor = True
        '
        'btnPreviewPose
        '
        Me.btnPreviewPose.Location = New System.Drawing.Point(324, 190)
        Me.btnPreviewPose.Name = "btnPreviewPose"
        Me.btnPreviewPose.Size = New System.Drawing.Size(75, 23)
        Me.btnPreviewPose.TabIndex = 3
        Me.btnPreviewPose.Text = "Preview Pose"
        Me.btnPreviewPose.UseVisualStyleBackColor = True
        '
        'FrontierActorControl1
        '
        Me.FrontierActorControl1.BackColor = System.Drawing.Color.Transparent
        Me.FrontierActorControl1.Location = New System.Drawing.Point(87, 103)
        Me.FrontierActorControl1.Name = "FrontierActorControl1"
        Me.FrontierActorControl1.Size = New System.Drawing.Size(192, 144)
        Me.FrontierActorControl1.SourceFile = ""
        Me.FrontierActorControl1.TabIndex = 4
        Me.FrontierActorControl1.TransparencyColor = System.Drawing.Color.Empty
        '
        'cboActions
        '
        Me.cboActions.FormattingEnabled = True
        Me.cboActions.Location = New System.Drawing.Point(77, 255)
        Me.cboActions.Name = "cboActions"
        Me.cboActions.Size = New System.Drawing.Size(121, 21)
        Me.cboActions.TabIndex = 5
        '
        'lblFile
        '
        Me.lblFile.AutoSize = True
        Me.lblFile.Location = New System.Drawing.Point(194, 16)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(39, 13)
        Me.lblFile.TabIndex = 6
        Me.lblFile.Text = "Label1"
        '
        'lblMeta
        '
        Me.lblMeta.AutoSize = True
        Me.lblMeta.Location = New System.Drawing.Point(194, 34)
        Me.lblMeta.Name = "lblMeta"
        Me.lblMeta.Size = New System.Drawing.Size(39, 13)
        Me.lblMeta.TabIndex = 7
        Me.lblMeta.Text = "Label2"
        '
        'progress
        '
        Me.progress.Location = New System.Drawing.Point(133, 386)
        Me.progress.Name = "progress"
        Me.progress.Size = New System.Drawing.Size(100, 23)
        Me.progress.TabIndex = 8
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.progress)
        Me.Controls.Add(Me.lblMeta)
        Me.Controls.Add(Me.lblFile)
        Me.Controls.Add(Me.cboActions)
        Me.Controls.Add(Me.FrontierActorControl1)
        Me.Controls.Add(Me.btnPreviewPose)
        Me.Controls.Add(Me.btnExportPose)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnLoad)
        Me.Name = "Form1"
        Me.Text = "Decompiler"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnExportPose As System.Windows.Forms.Button
    Friend WithEvents btnPreviewPose As System.Windows.Forms.Button
    Friend WithEvents FrontierActorControl1 As FrontierUtopia.FrontierActorControl
    Friend WithEvents cboActions As System.Windows.Forms.ComboBox
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents lblMeta As System.Windows.Forms.Label
    Friend WithEvents progress As System.Windows.Forms.ProgressBar
End Class
