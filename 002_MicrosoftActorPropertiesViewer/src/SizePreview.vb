''' <summary>
''' A form that closes itself on Timer1's first tick; clicking FrontierActorControl1 runs an empty
''' handler.
''' </summary>
Public Class SizePreview

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.Close()
    End Sub

    Private Sub FrontierActorControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FrontierActorControl1.Click

    End Sub
End Class
