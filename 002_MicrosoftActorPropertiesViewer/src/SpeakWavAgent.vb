' A form that makes the owner form's active agent speak balloon text while playing a WAV file. The
' WAV is either picked from disk or made by downloading a YouTube video's audio with a bundled
' yt-dlp. Both speak paths check the shared owner and its active agent first. They then build a
' Speak(...) script line with doubled quotes, remember it in AgentScriptState and append it to the
' owner's script before sending the request and passing it to the owner's wait method. The YouTube
' path runs yt-dlp synchronously into a timestamped file under the user's application data folder.
Imports System.IO
Imports System.Media
Imports System.Environment

Public Class SpeakWavAgent
    ''' <summary>
    ''' Doubles each quote so the text can sit inside a quoted Speak argument: say "hi" becomes say
    ''' ""hi"". Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function EscapeQuotes(s As String) As String
        If s Is Nothing Then Return ""
        Return s.Replace("""", """""")
    End Function
    Private Sub SpeakWavAgent_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TextBox1.Text = ""
        TextBox2.Text = ""
    End Sub
    ''' <summary>
    ''' Any error from the dialog is swallowed, and only an OK result replaces the path.
    ''' </summary>
    Private Sub OpenBtn_Click(sender As Object, e As EventArgs) Handles OpenBtn.Click
        Try
            Using ofd As New OpenFileDialog()
                ofd.Title = "Select WAV file"
                ofd.Filter = "Wave files (*.wav)|*.wav|All files (*.*)|*.*"
                ofd.CheckFileExists = True
                If ofd.ShowDialog(Me) = DialogResult.OK Then
                    TextBox1.Text = ofd.FileName
                End If
            End Using
        Catch
        End Try
    End Sub
    Private Sub PlayBtn_Click(sender As Object, e As EventArgs) Handles PlayBtn.Click
        Try
            ' A blank or missing path returns without a message, unlike the speak buttons, which
            ' show one.
            Dim wavPath As String = TextBox1.Text.Trim()
            If String.IsNullOrWhiteSpace(wavPath) Then Return
            If Not IO.File.Exists(wavPath) Then Return
            Using player As New SoundPlayer(wavPath)
                player.Play()
            End Using
        Catch
        End Try
    End Sub
    Private Sub SpeakBtn_Click(sender As Object, e As EventArgs) Handles SpeakBtn.Click
        Try
            ' Returns silently when there is no usable owner, no active agent id or no agent
            ' object.
            Dim owner = Form3Agent.Instance
            If owner Is Nothing OrElse owner.IsDisposed Then Return
            If String.IsNullOrWhiteSpace(owner.GetActiveAgentId()) Then Return

            Dim ag = owner.GetActiveAgent()
            If ag Is Nothing Then Return

            Dim wavPath As String = TextBox1.Text.Trim()
            If String.IsNullOrWhiteSpace(wavPath) OrElse Not IO.File.Exists(wavPath) Then
                MessageBox.Show(Me, "Please select a valid WAV file.")
                Return
            End If

            Dim balloonText As String = TextBox2.Text

            ' With balloon Hi and path C:\a.wav this gives Speak("Hi", "C:\a.wav"), which
            ' MakeAgentLine turns into a script line.
            Dim speakExpr As String = "Speak(""" & EscapeQuotes(balloonText) & """, """ & EscapeQuotes(wavPath) & """)"
            Dim scriptLine As String = owner.MakeAgentLine(speakExpr)

            ' The line is stored before the agent speaks, so it stays recorded even if Speak or
            ' the wait throws.
            AgentScriptState.Remember(scriptLine)
            owner.AppendAgentLineToScript(scriptLine)

            Dim req = ag.Speak(balloonText, wavPath)
            owner.WaitForAgentRequestPublic(req)
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub
    Private Sub ClearBtn_Click(sender As Object, e As EventArgs) Handles ClearBtn.Click
        TextBox1.Clear()
        TextBox2.Clear()
    End Sub
    Private Sub YouTubeTextBox_TextChanged(sender As Object, e As EventArgs) Handles YouTubeTextBox.TextChanged
    End Sub
    Private Sub BalloonTextboxYouTube_TextChanged(sender As Object, e As EventArgs) Handles BalloonTextboxYouTube.TextChanged
    End Sub
    Private Sub ClearYouTube_Click(sender As Object, e As EventArgs) Handles ClearYouTube.Click
        YouTubeTextBox.Clear()
        BalloonTextboxYouTube.Clear()
    End Sub
    Private Sub SpeakYouTube_Click(sender As Object, e As EventArgs) Handles SpeakYouTube.Click
        Try
            Dim owner = Form3Agent.Instance
            If owner Is Nothing OrElse owner.IsDisposed Then Return
            If String.IsNullOrWhiteSpace(owner.GetActiveAgentId()) Then Return
            Dim ag = owner.GetActiveAgent()
            If ag Is Nothing Then Return
            Dim youtubeUrl As String = YouTubeTextBox.Text.Trim()
            If String.IsNullOrWhiteSpace(youtubeUrl) Then
                MessageBox.Show(Me, "Please enter a YouTube video link.")
                Return
            End If
            ' DoEvents repaints the disabled button before the blocking download starts. Finally
            ' restores it on every path, including the early returns.
            SpeakYouTube.Enabled = False
            SpeakYouTube.Text = "Working..."
            Application.DoEvents()
            Dim wavPath As String = DownloadYouTubeAsWav(youtubeUrl)
            Dim balloonText As String = BalloonTextboxYouTube.Text
            Dim speakExpr As String = "Speak(""" & EscapeQuotes(balloonText) & """, """ & EscapeQuotes(wavPath) & """)"
            Dim scriptLine As String = owner.MakeAgentLine(speakExpr)

            AgentScriptState.Remember(scriptLine)
            owner.AppendAgentLineToScript(scriptLine)

            Dim req = ag.Speak(balloonText, wavPath)
            owner.WaitForAgentRequestPublic(req)
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        Finally
            SpeakYouTube.Enabled = True
            SpeakYouTube.Text = "Speak"
        End Try
    End Sub
    Private Function DownloadYouTubeAsWav(url As String) As String
        ' This folder holds yt-dlp.exe and also serves as the ffmpeg location and working
        ' directory.
        Dim basePath As String = IO.Path.Combine(Application.StartupPath, "MODULES\yt-dlp")
        Dim ytdlpPath As String = IO.Path.Combine(basePath, "yt-dlp.exe")
        If Not IO.File.Exists(ytdlpPath) Then
            Throw New IO.FileNotFoundException("yt-dlp.exe was not found here: " & ytdlpPath)
        End If
        Dim outputDir As String = IO.Path.Combine(
            Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData),
            "SELNENEX",
            "YouTubeWAV"
        )
        IO.Directory.CreateDirectory(outputDir)
        ' The timestamp has one-second resolution, so two downloads started in the same second get
        ' the same base name.
        Dim baseName As String = "yt_" & DateTime.Now.ToString("yyyyMMdd_HHmmss")
        ' %(ext)s is yt-dlp's extension placeholder. With -x and --audio-format wav, the expected
        ' result is baseName.wav.
        Dim outputTemplate As String = IO.Path.Combine(outputDir, baseName & ".%(ext)s")
        ' Quotes are percent-encoded, and trailing backslashes are trimmed because one would
        ' escape the closing quote. The -- before the URL stops yt-dlp from reading it as an
        ' option.
        Dim safeUrl As String = url.Replace("""", "%22").TrimEnd("\"c)
        Dim psi As New ProcessStartInfo()
        psi.FileName = ytdlpPath
        psi.WorkingDirectory = basePath
        psi.Arguments =
            "--ffmpeg-location """ & basePath & """" &
            " --no-playlist -x --audio-format wav -o """ & outputTemplate & """ -- """ & safeUrl & """"
        psi.UseShellExecute = False
        psi.CreateNoWindow = True
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        Using p As Process = Process.Start(psi)
            ' Both streams are read asynchronously so their pipes keep draining while WaitForExit
            ' blocks. No handlers are attached, so the lines are discarded.
            p.BeginOutputReadLine()
            p.BeginErrorReadLine()
            p.WaitForExit()
            ' A nonzero exit throws, and SpeakYouTube_Click shows the message.
            If p.ExitCode <> 0 Then
                Throw New Exception("yt-dlp failed with exit code " & CStr(p.ExitCode))
            End If
        End Using
        Dim expectedWav As String = IO.Path.Combine(outputDir, baseName & ".wav")
        If IO.File.Exists(expectedWav) Then Return expectedWav
        Dim wavFiles = IO.Directory.GetFiles(outputDir, "*.wav")
        If wavFiles.Length = 0 Then
            Throw New Exception("No WAV file was created in: " & outputDir)
        End If
        ' This is the fallback when the expected name is missing. Sorting by creation time, newest
        ' first, can return a WAV left from an earlier download.
        Array.Sort(wavFiles, Function(a, b) IO.File.GetCreationTime(b).CompareTo(IO.File.GetCreationTime(a)))
        Return wavFiles(0)
    End Function
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim licensePath As String = IO.Path.Combine(
                Application.StartupPath,
                "MODULES\yt-dlp\LICENSE.txt"
            )
            ' A missing license file is reported instead of being passed to Process.Start.
            If Not IO.File.Exists(licensePath) Then
                MessageBox.Show(Me, "LICENSE.txt not found.")
                Return
            End If
            Process.Start(licensePath)
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub
End Class
