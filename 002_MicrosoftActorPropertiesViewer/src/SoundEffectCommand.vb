' A script command that plays a sound file through SoundPlayer when the engine starts it. A
' missing file or a playback error is reported in a message box, not raised. Start returns True on
' every path.
Imports System.IO
Imports System.Media

Public Class SoundEffectCommand
    Inherits ScriptCommand

    Property FilePath As String

    Public Overrides Function Start(stage As ActorStage, engine As ScriptEngine) As Boolean
        Try
            ' A blank or whitespace-only path is skipped silently, with no message box.
            If String.IsNullOrWhiteSpace(FilePath) Then
                Return True
            End If

            If Not File.Exists(FilePath) Then
                MessageBox.Show(
                    "Sound file not found:" & Environment.NewLine & FilePath,
                    "Sound Effect Missing",
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Warning)
                Return True
            End If

            ' Play starts playback on another thread and returns at once, so Start does not wait
            ' for the sound to finish.
            Dim player As New SoundPlayer(FilePath)
            player.Play()
        Catch ex As Exception
            MessageBox.Show(
                "Could not play sound effect: " & ex.Message,
                "Sound Effect Error",
                MessageBoxButtons.OK,
                MessageBoxIcon.Error)
        End Try

        Return True
    End Function

End Class
