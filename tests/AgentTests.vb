' "Main (Agent)" (Form3Agent) over the AgentObjects stand-in, with the sample characters in CHARS.
Public Class AgentTests
    ' A Script window is made here: a recovery file left behind must not stop it.
    Public Sub New()
        DeleteRecoveryFile()
    End Sub

    <Fact>
    Public Sub MainAgentRecordsItsActionsAndPlaysThemBack()
        Dim script As New ScriptForm()
        CType(Find(script, "CheckBox1"), CheckBox).Checked = True
        ' ScriptUI is set to the recording Script window, so the form's commands are written to
        ' its TextBox1.
        Using f As New Form3Agent() With {.ScriptUI = script}
            f.Show()
            CType(Find(f, "CharsListBox"), ListBox).SelectedItem = "GENIE.acs"
            Click(f, "BtnLoad")
            Click(f, "btnShow")
            Click(f, "BtnPlay")
            Find(f, "TextBox2").Text = "Say ""hi"", Genie"
            Click(f, "BtnSpeak")
            Dim lines = CType(Find(script, "TextBox1"), TextBox).Lines.Where(Function(l) l <> "").ToArray()
            ' The spoken text's quotes come out doubled in the Speak line, in the same way as in
            ' the Actor tests.
            Assert.Equal({"Agent_GENIE.Show()", "Agent_GENIE.Play(""Greet"")", "Agent_GENIE.Speak(""Say """"hi"""", Genie"")"}, lines)

            ' The agents are unloaded without recording, so the replay below has to load GENIE
            ' again from the recorded lines alone.
            f.UnloadAllAgentsNoRecord()
            Assert.Null(f.GetActiveAgent())
            For Each line In lines
                ' Each recorded line has to be accepted on its own, and afterwards GENIE is the
                ' active agent and is visible again.
                Assert.True(New AgentLineCommand(line, f).Start(Nothing, Nothing))
            Next
            Assert.Equal("GENIE", f.GetActiveAgentId())
            Assert.True(f.GetActiveAgent().Visible)
            f.UnloadAllAgentsNoRecord()
        End Using
    End Sub

    <Fact>
    Public Sub ScriptLinesRunWithOrWithoutPrefixAndOthersAreRefused()
        Using f As New Form3Agent()
            ' ROBBY, agent_robby and Agent_ROBBY all reach the same agent, so the Agent_ prefix is
            ' optional and letter case is ignored.
            Assert.True(f.TryExecuteScriptLineWait("ROBBY.SetSize(150)"))
            Assert.True(f.TryExecuteScriptLineWait("agent_robby.TTSModeID = ""{CA141FD0-AC7F-11D1-97A3-006008273002}"""))
            Assert.True(f.TryExecuteScriptLineWait("Agent_ROBBY.MoveTo(10, 20)"))
            Dim a = f.GetActiveAgent()
            Assert.Equal(150, f.GetAgentCurrentSizePercent())
            Assert.Equal("{CA141FD0-AC7F-11D1-97A3-006008273002}", a.TTSModeID)
            Assert.Equal(New Point(10, 20), New Point(a.Left, a.Top))

            ' Lines for the background, Actor-only methods such as ShowActor, and the Actor_
            ' prefix are all refused with False.
            Assert.False(f.TryExecuteScriptLineWait("Background.Color(""Red"")"))
            Assert.False(f.TryExecuteScriptLineWait("Agent_ROBBY.ShowActor()"))
            Assert.False(f.TryExecuteScriptLineWait("Actor_Bob.Show()"))
            f.UnloadAllAgentsNoRecord()
        End Using
    End Sub
End Class
