' Agent tool windows acting on Form3Agent's active agent: Properties Viewer 1, Character Size 1,
' Map Text, Sing, Speak Wave (whose Speak line with a wav plays back through TryExecuteScriptLineWait).
Public Class AgentWindowsTests
    ' A Script window is made here: a recovery file left behind must not stop it.
    Public Sub New()
        DeleteRecoveryFile()
    End Sub

    ' "Main (Agent)" with a Script window that records, ROBBY loaded and shown.
    Private Shared Function MainAgent() As Form3Agent
        Dim script As New ScriptForm()
        CType(Find(script, "CheckBox1"), CheckBox).Checked = True
        Dim f As New Form3Agent() With {.ScriptUI = script}
        f.Show()
        CType(Find(f, "CharsListBox"), ListBox).SelectedItem = "ROBBY.acs"
        Click(f, "BtnLoad")
        Click(f, "btnShow")
        Find(script, "TextBox1").Text = ""
        Return f
    End Function

    Private Shared Function ScriptLines(f As Form3Agent) As String()
        Return CType(Find(f.ScriptUI, "TextBox1"), TextBox).Lines.Where(Function(l) l <> "").ToArray()
    End Function

    ' The stand-in character window's text: name, [animation], balloon text.
    Private Shared Function Label(a As AgentObjects.IAgentCtlCharacterEx) As Label
        Return CType(GetType(AgentObjects.IAgentCtlCharacterEx).GetField("_label", Hidden).GetValue(a), Label)
    End Function

    ' Everything the character's window shows while the action runs.
    Private Shared Function Shown(a As AgentObjects.IAgentCtlCharacterEx, act As Action) As String
        Dim lbl = Label(a)
        Dim seen As New List(Of String)
        Dim h As EventHandler = Sub() seen.Add(lbl.Text)
        AddHandler lbl.TextChanged, h
        act()
        RemoveHandler lbl.TextChanged, h
        Return String.Join("|", seen)
    End Function

    <Fact>
    Public Sub PropertiesViewerShowsACharacterAndPlaysAndStopsIt()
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
            Pump(Function() Label(c).Text.Contains("[Greet]"), 2000)
            Assert.True(c.Visible)
            Assert.Contains("[Greet]", Label(c).Text)
            Click(f, "Button1")
            Assert.DoesNotContain("[Greet]", Label(c).Text)
            ' A second file replaces the first under the same id.
            load.Invoke(f, {Path.Combine(chars, "GENIE.acs")})
            Assert.Equal("Genie", Find(f, "NameTextbox").Text)
        End Using
    End Sub

    <Fact>
    Public Sub CharacterSizeReadsAppliesAndRecordsTheActiveAgentsSize()
        Dim f = MainAgent()
        Dim a = f.GetActiveAgent()
        f.ApplyAgentSize(150)
        Using s As New CharacterSizeAgent()
            s.Show()
            Dim n = CType(Find(s, "NumericUpDown1"), NumericUpDown)
            Assert.Equal(150D, n.Value)
            Assert.Equal(210, a.Height)
            n.Value = 200
            Assert.Equal(220, a.Width)
            Click(s, "Button1")
            Click(s, "AddtoBeginningBtn")
            Assert.Equal({"Agent_ROBBY.SetSize(200)", "Agent_ROBBY.SetSize(200)"}, ScriptLines(f))
        End Using
        f.Close()
    End Sub

    <Fact>
    Public Sub MapTextSpeaksThroughTheActiveAgentAndRecordsItOnlyWhileRecordIsOn()
        Dim f = MainAgent()
        Dim a = f.GetActiveAgent()
        Using m As New MapTextAgent()
            m.Show()
            Click(m, "ExampleBtn")
            Assert.Contains("Would you like to see my resume?", Shown(a, Sub() Click(m, "SpeakBtnMapText")))
            CType(Find(f.ScriptUI, "CheckBox1"), CheckBox).Checked = False
            Assert.Contains("resume", Shown(a, Sub() Click(m, "SpeakBtnMapText")))
        End Using
        Assert.Equal("Agent_ROBBY.Speak(""Would you like to see my \Map=""""rez-ooh-may""""=""""resume""""\?"")", ScriptLines(f).Single())
        f.Close()
    End Sub

    ' Quotes inside the tag are doubled for the character, and again in the script line.
    <Fact>
    Public Sub MapTextKeepsQuotesInTheBalloonAndItsLinePlaysBack()
        Dim f = MainAgent()
        Dim a = f.GetActiveAgent()
        Using m As New MapTextAgent()
            m.Show()
            Find(m, "BeforeTextbox").Text = "Say "
            Find(m, "SpokenTextbox").Text = "tom-AY-toe"
            Find(m, "BalloonTextbox").Text = "tomato ""red"""
            Assert.Contains("Say tomato ""red""", Shown(a, Sub() Click(m, "SpeakBtnMapText")))
        End Using
        Dim line = ScriptLines(f).Single()
        Assert.Equal("Agent_ROBBY.Speak(""Say \Map=""""tom-AY-toe""""=""""tomato """"""""red""""""""""""\"")", line)
        Assert.Contains("Say tomato ""red""", Shown(a, Sub() f.TryExecuteScriptLineWait(line)))
        f.Close()
    End Sub

    ' The window holds the size to 100..500 percent and gives the agent that size.
    <Fact>
    Public Sub CharacterSizeClampsTheAgentsSizeToItsRange()
        Dim f = MainAgent()
        f.ApplyAgentSize(600)
        Using s As New CharacterSizeAgent()
            s.Show()
            Assert.Equal(500D, CType(Find(s, "NumericUpDown1"), NumericUpDown).Value)
            Assert.Equal(700, f.GetActiveAgent().Height)
        End Using
        f.Close()
    End Sub

    <Fact>
    Public Sub SingSingsTheSyllablesAndRecordsThem()
        Dim f = MainAgent()
        Dim a = f.GetActiveAgent()
        Using s As New SingAgent()
            s.Show()
            Find(s, "TextBox1").Text = "do"
            Find(s, "TextBox3").Text = "mi"
            CType(Find(s, "ComboBox13"), ComboBox).SelectedItem = "2"
            Assert.Contains("do mi", Shown(a, Sub() Click(s, "btnSingLine")))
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
        Dim f = MainAgent()
        Dim a = f.GetActiveAgent()
        Using w As New SpeakWavAgent()
            w.Show()
            Find(w, "TextBox1").Text = wav
            Find(w, "TextBox2").Text = "Hello, wave"
            Assert.Contains("Hello, wave", Shown(a, Sub() Click(w, "SpeakBtn")))
        End Using
        Dim line = ScriptLines(f).Single()
        Assert.Equal("Agent_ROBBY.Speak(""Hello, wave"", """ & wav & """)", line)
        Assert.Contains("Hello, wave", Shown(a, Sub() f.TryExecuteScriptLineWait(line)))
        f.Close()
    End Sub
End Class
