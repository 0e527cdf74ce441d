' Two script commands: one passes its Line text to SelnenexRuntime for handling, the other starts
' SELNENEXEffects.exe from the application folder to play a screen effect.
Imports System.IO

Public Class SelnenexCommand
    Inherits ScriptCommand

    Public Property Line As String

    Public Overrides Function Start(stage As ActorStage, engine As ScriptEngine) As Boolean
        ' Whatever TryHandleCommandLine returns is ignored, so Start returns True in every case.
        SelnenexRuntime.TryHandleCommandLine(Line)
        Return True
    End Function
End Class

Public Class SELNENEXEffectCommand
    Inherits ScriptCommand

    Public Property EffectName As String = "confetti"
    Public Property DurationMs As Integer = 5000

    Public Overrides Function Start(stage As ActorStage, engine As ScriptEngine) As Boolean
        Try
            Dim exePath As String = Path.Combine(Application.StartupPath, "SELNENEXEffects.exe")
            If Not File.Exists(exePath) Then
                MessageBox.Show("SELNENEXEffects.exe was not found here:" & Environment.NewLine & exePath, "Effects EXE Not Found", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return True
            End If

            ' With the default values, the arguments are "-confetti -5000".
            Dim args As String = "-" & EffectName & " -" & DurationMs.ToString()
            ' The process is not waited on. Dispose releases only the handle, and ?. skips it when
            ' Process.Start returns Nothing.
            Process.Start(New ProcessStartInfo With {
                .FileName = exePath,
                .Arguments = args,
                .UseShellExecute = True
            })?.Dispose()
        Catch ex As Exception
            ' The error is shown and then swallowed, so the script still receives True.
            MessageBox.Show("Failed to launch screen effect:" & Environment.NewLine & ex.Message, "Screen Effect Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return True
    End Function
End Class
