' Agent tool windows acting on Form3Agent's active agent: Properties Viewer 1, Character Size 1,
' Map Text, Sing, Speak Wave (whose lines play back through TryExecuteScriptLineWait).
Public Class AgentWindowsTests
    ' A Script window is made here: a recovery file left behind must not stop it.
    Public Sub New()
        DeleteRecoveryFile()
    End Sub

    ' "Main (Agent)" with a Script window, ROBBY loaded and shown; the Record box is left as asked.
    Private Shared Function MainAgent(Optional record As Boolean = True) As Form3Agent
        Dim script As New ScriptForm()
        CType(Find(script, "CheckBox1"), CheckBox).Checked = True
        Dim f As New Form3Agent() With {.ScriptUI = script}
        f.Show()
        CType(Find(f, "CharsListBox"), ListBox).SelectedItem = "ROBBY.acs"
        Click(f, "BtnLoad")
        Click(f, "btnShow")
        Find(script, "TextBox1").Text = ""
        CType(Find(script, "CheckBox1"), CheckBox).Checked = record
        Return f
    End Function

    Private Shared Function ScriptLines(f As Form3Agent) As String()
        Return CType(Find(f.ScriptUI, "TextBox1"), TextBox).Lines.Where(Function(l) l <> "").ToArray()
    End Function

    <Fact>
    Public Sub PropertiesViewerShowsACharacterAndPlaysIt()
        Using f As New PropertiesViewerAgent()
            f.Show()
            Dim load = GetType(PropertiesViewerAgent).GetMethod("LoadCharacterProperties", Hidden)
            Dim chars = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CHARS")
            load.Invoke(f, {Path.Combine(chars, "ROBBY.acs")})
            Assert.Equal({"Robby", "110", "140", "3", "Greet"}, {"NameTextbox", "WidthTextbox", "HeightTextbox", "AnimationCountTextbox", "AnimationCombobox"}.Select(Function(n) Find(f, n).Text))
            ' The width box sits right of (and over) the "Width" label.
            Dim box = Find(f, "WidthTextbox"), lbl = Find(f, "FrontierLabelControl7")
            Assert.InRange(box.Left, lbl.Left, Find(f, "FrontierLabelControl6").Left)
            Assert.True(box.Parent.Controls.GetChildIndex(box) < box.Parent.Controls.GetChildIndex(lbl))
            Dim balloon = Find(f, "BalloonLabel")
            Assert.True(balloon.Font.Bold AndAlso balloon.Font.Size = 8)
            Assert.Equal(Color.FromArgb(&HE0, &HE0, &HFF).ToArgb(), balloon.BackColor.ToArgb())

            Dim c = CType(GetType(PropertiesViewerAgent).GetField("Character", Hidden).GetValue(f), AgentObjects.IAgentCtlCharacterEx)
            Click(f, "PlayAnimation")
            Assert.True(c.Visible)
            ' A second file replaces the first under the same id.
            load.Invoke(f, {Path.Combine(chars, "GENIE.acs")})
            Assert.Equal("Genie", Find(f, "NameTextbox").Text)
        End Using
    End Sub

    ' The window reads the agent's size, held to 100..500 percent, gives the agent that size, and records it while Record is on.
    <Fact>
    Public Sub CharacterSizeReadsAppliesAndRecordsTheActiveAgentsSize()
        Dim f = MainAgent()
        Dim a = f.GetActiveAgent()
        f.ApplyAgentSize(600)
        Using s As New CharacterSizeAgent()
            s.Show()
            Dim n = CType(Find(s, "NumericUpDown1"), NumericUpDown)
            Assert.Equal(500D, n.Value)
            Assert.Equal(700, a.Height)
            n.Value = 200
            Assert.Equal(220, a.Width)
            Click(s, "Button1")
            Click(s, "AddtoBeginningBtn")
            Assert.Equal({"Agent_ROBBY.SetSize(200)", "Agent_ROBBY.SetSize(200)"}, ScriptLines(f))
        End Using
        f.Close()
    End Sub

    ' Its line is added also with Record off; quotes inside the tag are doubled for the character, and again in the line.
    <Fact>
    Public Sub MapTextKeepsQuotesInTheBalloonAndItsLinePlaysBack()
        Dim f = MainAgent(False)
        Using m As New MapTextAgent()
            m.Show()
            Find(m, "BeforeTextbox").Text = "Say "
            Find(m, "SpokenTextbox").Text = "tom-AY-toe"
            Find(m, "BalloonTextbox").Text = "tomato ""red"""
            Click(m, "SpeakBtnMapText")
        End Using
        Dim line = ScriptLines(f).Single()
        Assert.Equal("Agent_ROBBY.Speak(""Say \Map=""""tom-AY-toe""""=""""tomato """"""""red""""""""""""\"")", line)
        Assert.True(f.TryExecuteScriptLineWait(line))
        f.Close()
    End Sub

    ' Sing's lines are added also with Record off, as the actor tool windows add theirs.
    <Fact>
    Public Sub SingSingsTheSyllablesAndAddsThemToTheScript()
        Dim f = MainAgent(False)
        Using s As New SingAgent()
            s.Show()
            Find(s, "TextBox1").Text = "do"
            Find(s, "TextBox3").Text = "mi"
            CType(Find(s, "ComboBox13"), ComboBox).SelectedItem = "2"
            Click(s, "btnSingLine")
            Click(s, "KeyA")
            Click(s, "AddToScriptBtn")
        End Using
        Assert.Equal({"Agent_ROBBY.Speak(""\Chr=""""Monotone""""\\Map=""""\Pit=52\\Spd=130\do \Pit=104\\Spd=130\mi""""=""""do mi""""\"")",
                      "Agent_ROBBY.Speak(""\Chr=""""Monotone""""\\Map=""""\Pit=55\\Spd=130\La""""=""""La""""\"")"}, ScriptLines(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub SpeakWaveSpeaksAWavFileAndItsLinePlaysBack()
        Dim wav = Path.Combine(Path.GetTempPath(), "AgentWindowsTests.wav")
        File.WriteAllBytes(wav, {})
        Dim f = MainAgent(False)
        Using w As New SpeakWavAgent()
            w.Show()
            Find(w, "TextBox1").Text = wav
            Find(w, "TextBox2").Text = "Hello, wave"
            Click(w, "SpeakBtn")
        End Using
        Dim line = ScriptLines(f).Single()
        Assert.Equal("Agent_ROBBY.Speak(""Hello, wave"", """ & wav & """)", line)
        Assert.True(f.TryExecuteScriptLineWait(line))
        f.Close()
    End Sub
End Class
