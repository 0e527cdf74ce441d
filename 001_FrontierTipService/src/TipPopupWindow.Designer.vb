<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TipPopupWindow
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            ' The timer, fonts and arrow bitmap are this window's own.
            If disposing Then
                _timer.Dispose()
                _headerFont.Dispose()
                _bodyFont.Dispose()
                _arrowBmp?.Dispose()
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
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'TipPopupWindow
        '
        Me.ClientSize = New System.Drawing.Size(284, 261)
        Me.Name = "TipPopupWindow"
        Me.ResumeLayout(False)

    End Sub
End Class
