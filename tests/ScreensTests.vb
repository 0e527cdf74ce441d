' Download Actors, Settings and MACE (Module).
Public Class ScreensTests

    ' The Settings test makes the main form: a recovery file left behind must not stop it.
    Public Sub New()
        DeleteRecoveryFile()
    End Sub

    <Fact>
    Public Sub DownloadSavesTheActorIntoActorsAndReportsABadAddress()
        ' Random.Next excludes its upper bound, so the port falls in 20000..39999; nothing picks
        ' another port if this one is taken.
        Dim port = New Random().Next(20000, 40000)
        Using listener As New HttpListener()
            listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
            listener.Start()
            ' The callback serves only the first request, answering with three bytes that the
            ' saved file must then hold as text.
            listener.BeginGetContext(Sub(ar)
                                         Dim ctx = listener.EndGetContext(ar)
                                         ctx.Response.OutputStream.Write({65, 67, 84}, 0, 3)
                                         ctx.Response.Close()
                                     End Sub, Nothing)
            Dim target = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ACTORS", "ScreensTest.ACT")
            Using f As New ActDownload()
                Assert.Equal("Saved " & target, f.DownloadActor("http://127.0.0.1:" & port & "/ScreensTest.ACT"))
                ' Nothing in this test listens on port 1, so the second download must fail and
                ' come back as a message instead of an exception.
                Assert.StartsWith("Could not download the actor: ", f.DownloadActor("http://127.0.0.1:1/Missing.ACT"))
            End Using
            Assert.Equal("ACT", File.ReadAllText(target))
            File.Delete(target)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsSaveAndColourTheToolsList()
        ' Using disposes in reverse order, so kept is disposed after both forms are gone.
        Using kept = KeepSettings(), main As New Actor_Toolkit(), f As New SettingsDialogbox() With {.MdiParent = main}
            f.Show()
            f.Controls("btnListBack").BackColor = Color.Navy
            f.Controls("btnListFore").BackColor = Color.Yellow
            ' An assistant path that names no file is refused: the window stays open and nothing is saved.
            Dim before = Settings("AssistantPath"), tools = Find(main, "lstTools"), message = AnswerMessage()
            f.Controls("txtAssistant").Text = "ACTORS/NOPE.act"
            Click(Find(f, "btnSave"))
            ' The list colour staying unchanged shows that a refused save applies nothing.
            Assert.Equal({"Settings: The assistant file was not found: ACTORS/NOPE.act", "False", before, "False"}, {message(), f.IsDisposed.ToString(), Settings("AssistantPath"), (tools.BackColor = Color.Navy).ToString()})
            f.Controls("txtAssistant").Text = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ACTORS", "TMAFE.act")
            Click(Find(f, "btnSave"))
            Assert.True(f.IsDisposed)
            ' A good save closes the dialog and colours main's tools list at once.
            Assert.Equal({Color.Navy, Color.Yellow}, {tools.BackColor, tools.ForeColor})
            Using again As New SettingsDialogbox()
                again.Show()
                ' A new dialog showing Navy shows that the colour was stored, not only applied.
                Assert.Equal(Color.Navy, again.Controls("btnListBack").BackColor)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub MaceThrowsWhenTheEditorIsMissing()
        Using f As New MACETest()
            ' A missing executable must surface as a Win32Exception from LaunchAceDocked rather
            ' than be caught inside it.
            Assert.Throws(Of ComponentModel.Win32Exception)(Sub() f.LaunchAceDocked(Path.Combine(Path.GetTempPath(), "no-such-ace.exe")))
        End Using
    End Sub
End Class
