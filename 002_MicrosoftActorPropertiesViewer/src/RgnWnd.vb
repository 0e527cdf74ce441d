''' <summary>
''' Acts as a small menu window where each button hands off to another part of the program and then
''' closes itself. Failures are reported by having the actor on GuideWindow speak a message instead
''' of showing an error dialog.
''' </summary>
Public Class Rgnwnd

    Private Sub FrontierBigOfficeButtonControl1_Click(sender As Object, e As EventArgs) Handles FrontierBigOfficeButtonControl1.Click
        Me.Close()
    End Sub

    Private Sub FrontierOfficeButtonControl4_Click(sender As System.Object, e As System.EventArgs) Handles FrontierOfficeButtonControl4.Click
        PickMeForm.Show()
        Me.Close()
    End Sub

    Private Sub FrontierOfficeButtonControl3_Click(sender As System.Object, e As System.EventArgs) Handles FrontierOfficeButtonControl3.Click
        Try
            ' The path is built from the application's base directory, so it does not depend on
            ' the current working directory.
            Dim updaterPath As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UpdateChecker.exe")

            If IO.File.Exists(updaterPath) Then
                Process.Start(updaterPath)

            Else
                ' Throwing here sends a missing file into the same Catch as a failed launch, so
                ' both cases close the window and speak one message.
                Throw New IO.FileNotFoundException()
            End If
            Me.Close()
        Catch
            Me.Close()
            GuideWindow.FrontierActorControl1.Speak("Hey! I can't find the update checker, did you accidentally delete it?")
        End Try
    End Sub

    Private Sub FrontierOfficeButtonControl1_Click(sender As System.Object, e As System.EventArgs) Handles FrontierOfficeButtonControl1.Click
        Try
            Actor_Toolkit.LoadScriptAts()

            ' The window closes only if loading succeeds; on an exception it stays open.
            Me.Close()
        Catch ex As Exception
            GuideWindow.FrontierActorControl1.Speak("Ok, for some reason, I cannot access the Actor Toolkit window. Please contact Soltenia how you encounted this issue.")
        End Try
    End Sub

    Private Sub FrontierOfficeButtonControl2_Click(sender As System.Object, e As System.EventArgs) Handles FrontierOfficeButtonControl2.Click
        Dim proceed As Boolean = Actor_Toolkit.ConfirmSaveIfNeeded()
        ' The reset runs only when ConfirmSaveIfNeeded returns True; otherwise nothing is reset
        ' and the window stays open.
        If proceed Then
            Actor_Toolkit.ResetWorkspaceAndAgents()
            Me.Close()
        End If
    End Sub

End Class
