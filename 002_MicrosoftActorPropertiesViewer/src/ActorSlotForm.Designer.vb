<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ActorSlotForm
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
        Me.FrontierActorCursorControl1 = New FrontierUtopia.FrontierActorCursorControl()
        Me.SuspendLayout()
        '
        'FrontierActorCursorControl1
        '
        Me.FrontierActorCursorControl1.Location = New System.Drawing.Point(77, 74)
        Me.FrontierActorCursorControl1.Name = "FrontierActorCursorControl1"
        Me.FrontierActorCursorControl1.Size = New System.Drawing.Size(1, 1)
        Me.FrontierActorCursorControl1.TabIndex = 0
        Me.FrontierActorCursorControl1.TabStop = False
        Me.FrontierActorCursorControl1.Visible = False
        '
        'ActorSlotForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(257, 196)
        Me.Controls.Add(Me.FrontierActorCursorControl1)
        Me.Name = "ActorSlotForm"
        Me.Text = "ActorSlotForm"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FrontierActorCursorControl1 As FrontierUtopia.FrontierActorCursorControl
End Class
