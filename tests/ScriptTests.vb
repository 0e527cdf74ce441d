' Scripts (.ats) in the started program: command line, New/Open/Save, Play, Stop, Record, Find and Replace, autosave,
' MSH, the Background/Screen Effects/Sound Effects tool windows; then the rules of the script language.
Public Class ScriptTests
    ''' <summary>
    ''' One temporary folder shared by the tests of this class, named with a GUID so that separate
    ''' runs do not collide; it is created on first use of the class.
    ''' </summary>
    Private Shared ReadOnly Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "ScriptTests_" & Guid.NewGuid().ToString("N"))).FullName

    ''' <summary>
    ''' Single throws unless main has exactly one Script window, so each helper here fails early if
    ''' a test opened a second.
    ''' </summary>
    Private Shared Function Box(main As Actor_Toolkit) As TextBox
        Return CType(Find(main.MdiChildren.OfType(Of ScriptForm)().Single(), "TextBox1"), TextBox)
    End Function
    ''' <summary>
    ''' Blank lines are dropped so trailing or doubled line breaks do not change what the tests
    ''' compare.
    ''' </summary>
    Private Shared Function Lines(main As Actor_Toolkit) As String()
        Return Box(main).Lines.Where(Function(l) l <> "").ToArray()
    End Function
    ''' <summary>
    ''' The runner lives in the private _runner field of Actor_Toolkit and is reached by reflection
    ''' to read its stage and playing state.
    ''' </summary>
    Private Shared Function Runner(main As Actor_Toolkit) As ScriptRunner
        Return CType(GetType(Actor_Toolkit).GetField("_runner", Hidden).GetValue(main), ScriptRunner)
    End Function
    Private Shared Function Script(ParamArray lines As String()) As String
        Return String.Join(Environment.NewLine, lines)
    End Function

    <Fact>
    Public Sub CommandLinePlaysAnAtsAndWithEditOnlyOpensIt()
        Dim home = Directory.CreateDirectory(Path.Combine(Dir, Guid.NewGuid().ToString("N"))).FullName
        ' run writes a one-line script that writes name.txt with the text played, then starts the
        ' program under mono with args before the quoted script path, e.g. /edit followed by the
        ' path of edit.ats.
        Dim run = Function(args As String, name As String)
                      Dim ats = Path.Combine(home, name & ".ats")
                      File.WriteAllText(ats, "SELNENEX.FileWrite(""" & Path.Combine(home, name & ".txt") & """, ""played"")")
                      Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MicrosoftActorPropertiesViewer.exe") & """ " & args & " """ & ats & """") With {.UseShellExecute = False}
                      ' Each process gets its own HOME and no XDG_CONFIG_HOME, so its settings and
                      ' recovery file go under that home's .config folder, which is where
                      ' editRecovery looks.
                      psi.EnvironmentVariables("HOME") = Directory.CreateDirectory(Path.Combine(home, name)).FullName
                      psi.EnvironmentVariables.Remove("XDG_CONFIG_HOME")
                      Return Process.Start(psi)
                  End Function
        Dim play = run("", "play"), edit = run("/edit", "edit")
        Dim editRecovery = Path.Combine(home, "edit", ".config", "SELNENEX", "Recovery", "scriptform_autosave.txt")
        Try
            ' Both processes start together; the wait ends once the played file and the edit
            ' recovery file both exist, or after 40000 ms.
            Pump(Function() File.Exists(Path.Combine(home, "play.txt")) AndAlso File.Exists(editRecovery), 40000)
            Assert.Equal("played", File.ReadAllText(Path.Combine(home, "play.txt")))
            ' The edited script sits in the script window (its autosave holds it) and did not play.
            Assert.Equal(File.ReadAllText(Path.Combine(home, "edit.ats")), File.ReadAllText(editRecovery))
            Assert.False(File.Exists(Path.Combine(home, "edit.txt")))
        Finally
            play.Kill() : edit.Kill()
            Directory.Delete(home, True)
        End Try
    End Sub

    <Fact>
    Public Sub NewOpenSaveAndSaveAsWriteAndReadTheScript()
        Dim a = Path.Combine(Dir, "s1a.ats"), b = Path.Combine(Dir, "s1b.ats"), c = Path.Combine(Dir, "s1c.ats")
        File.WriteAllText(a, "Actor_TMAFE.Form.ID = 1")
        Dim kept = KeepSettings()   ' the recent files
        Dim main = Start()
        Try
            ' Answer supplies a as the reply to the file dialog that the Load menu item opens.
            Answer(a) : Menu(main, "LoadToolStripMenuItem")
            Assert.Equal("Actor_TMAFE.Form.ID = 1", Box(main).Text)
            Box(main).AppendText(Environment.NewLine & "Actor_TMAFE.ShowActor()")
            Menu(main, "SaveToolStripMenuItem")   ' to the opened file, without a dialog
            Assert.Equal(Box(main).Text, File.ReadAllText(a))
            Answer(b) : Menu(main, "SaveAsToolStripMenuItem")
            Assert.Equal(Box(main).Text, File.ReadAllText(b))
            Box(main).AppendText(Environment.NewLine & "Actor_TMAFE.HideActor()")
            Menu(main, "SaveToolStripMenuItem")   ' now to the Save As file
            Assert.Equal(Box(main).Text, File.ReadAllText(b))
            Assert.DoesNotContain("HideActor", File.ReadAllText(a))
            Box(main).Clear()
            Menu(main, "NewToolStripMenuItem")   ' an empty script is not asked about; the new one has no file
            Box(main).Text = "Prop_STAR.ShowActor()"
            ' The new script has no file, so ToolStripButton6 asks for a path and gets c.
            Answer(c) : Menu(main, "ToolStripButton6")
            Assert.Equal("Prop_STAR.ShowActor()", File.ReadAllText(c))
            Box(main).AppendText(Environment.NewLine & "Prop_STAR.HideActor()")
            Dim asked = AnswerMessage()   ' OK is no answer to Save? Yes/No/Cancel: the load is cancelled
            Answer(c) : Menu(main, "ToolStripButton5")
            ' The box keeping both lines shows that the answer cancelled the open, leaving the
            ' unsaved script in place.
            Assert.Equal({"SELNENEX: Save current script?", "Prop_STAR.ShowActor()" & Environment.NewLine & "Prop_STAR.HideActor()"}, {asked(), Box(main).Text})
            Box(main).Clear()   ' an empty script is not asked about: the open dialog comes and takes c
            Menu(main, "ToolStripButton5")
            Assert.Equal(File.ReadAllText(c), Box(main).Text)
        Finally
            Quit(main)
            kept.Dispose()
            File.Delete(a) : File.Delete(b) : File.Delete(c)
        End Try
    End Sub

    <Fact>
    Public Sub PlayRunsActorPropAgentScreenAndSelnenexLinesInOrder()
        Dim out = Path.Combine(Dir, "s2.txt")
        Dim main = Start()
        Try
            ' The FileWrite text expands to hello 42: GetVar reads the value set just before it
            ' and Math evaluates 6*7.
            Box(main).Text = Script("\\ a comment", "Background.Color(""Blue"")", "Actor_TMAFE.Form.ID = 1", "Actor_TMAFE.MoveTo(200, 300)",
                "Actor_TMAFE.ShowActor()", "Actor_TMAFE.Speak(""Hello, there"", 300)", "Actor_TMAFE.PlayAction(3)", "Prop_STAR.Form.ID = 2",
                "Prop_STAR.ShowActor()", "Agent_GENIE.Show()", "Agent_GENIE.Speak(""Hi"")", "ScreenEffect.Tint(""Red"", 80, 300)",
                "SELNENEX.SetVar(""greeting"", ""hello"")", "SELNENEX.FileWrite(""" & out & """, ""SELNENEX.GetVar(""""greeting"""") SELNENEX.Math(6*7)"")",
                "Actor_TMAFE.MoveTo(600, 350, 300)", "Actor_TMAFE.HideActor()", "Background.Clear()")
            ' Play returns while the script is still running, so the checks below see its first
            ' lines done and the rest pending.
            Menu(main, "PlayScriptToolStripMenuItem")
            Dim back = Application.OpenForms.OfType(Of BackgroundWindow)().Single()
            Assert.Equal(Color.Blue.ToArgb(), back.BackColor.ToArgb())
            Dim tmafe = Runner(main).Stage.Resolve("TMAFE")
            Assert.Equal({True, True}, {tmafe.Visible, Runner(main).IsPlayingBack})
            Assert.Equal(New Point(200, 300), tmafe.Location)   ' the first MoveTo places it before Show
            ' The output file is not yet written because the timed lines ahead of FileWrite are
            ' still waiting.
            Assert.False(File.Exists(out))
            Pump(Function() Not Runner(main).IsPlayingBack)
            Assert.Equal("hello 42", File.ReadAllText(out))
            ' At the end TMAFE is hidden by its own last line, while STAR and the agent GENIE stay
            ' shown since nothing hid them.
            Assert.Equal({False, True, True}, {tmafe.Visible, Runner(main).Stage.Resolve("Prop_STAR").Visible, Form3Agent.Instance.GetActiveAgent().Visible})
            Assert.Equal(New Point(600, 350), tmafe.Location)
            Assert.True(back.IsDisposed)
        Finally
            Quit(main)
            File.Delete(out)
        End Try
    End Sub

    <Fact>
    Public Sub StopEndsThePlayAndClearStageHidesAndResetsActorsAndAgents()
        Dim main = Start()
        Try
            Box(main).Text = Script("Actor_SELRIRO.Form.ID = 1", "Actor_SELRIRO.ShowActor()", "Agent_ROBBY.Show()",
                                    "Actor_SELRIRO.Speak(""A long speech"", 8000)", "Actor_SELRIRO.PlayAction(3)")
            Menu(main, "PlayScriptToolStripMenuItem")
            ' Waiting until ROBBY is the visible active agent puts Stop during the 8000 ms speech
            ' that comes next.
            Pump(Function() Form3Agent.Instance.GetActiveAgentId() = "ROBBY" AndAlso Form3Agent.Instance.GetActiveAgent().Visible)
            Dim slot = Runner(main).Stage.Resolve("SELRIRO"), robby = Form3Agent.Instance.GetActiveAgent()
            Menu(main, "StopScriptToolStripMenuItem")
            ' Stop ends the play and hides the actor slot but leaves the agent shown.
            Assert.Equal({False, False, True}, {Runner(main).IsPlayingBack, slot.Visible, robby.Visible})
            ' ToolStripButton8 clears the stage: the agent is hidden, given up to 2000 ms, and the
            ' SELRIRO alias is unbound.
            Menu(main, "ToolStripButton8")
            Pump(Function() Not robby.Visible, 2000)
            Assert.Equal({False, False}, {robby.Visible, Runner(main).Stage.IsAliasBound("SELRIRO")})
        Finally
            Quit(main)
        End Try
    End Sub

    ' Main (Actor) and Main (Agent) recording have their own tests; here a slot window's drop and Hide, not while a script plays,
    ' kept apart from a line typed without its line break.
    <Fact>
    Public Sub SlotWindowsRecordOnlyWhileNoScriptPlays()
        Dim main = Start()
        Try
            CType(Find(main.MdiChildren.OfType(Of ScriptForm)().Single(), "CheckBox1"), CheckBox).Checked = True
            Box(main).Text = Script("Actor_TMAFE.Form.ID = 1", "Actor_TMAFE.ShowActor()")   ' typed without a last line break
            Menu(main, "PlayScriptToolStripMenuItem")
            Dim slot = Runner(main).Stage.Resolve("TMAFE")
            ' drop raises the slot's protected OnMouseUp with a left button release at 5,5, as a
            ' drag ending on the slot would.
            Dim drop = Sub() Raise(slot, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            ' This drop happens while the script plays, so it must add no line.
            drop()
            Pump(Function() Not Runner(main).IsPlayingBack)
            ' After the play the same drop is recorded as a MoveTo with the slot's Left and Top
            ' and no space after the comma.
            drop()
            ' The first context menu item is Hide, and it is recorded without the Actor_ prefix.
            slot.ContextMenuStrip.Items(0).PerformClick()   ' Hide
            ' The recorded lines start on their own line even though the last typed line had no
            ' line break.
            Assert.Equal({"Actor_TMAFE.Form.ID = 1", "Actor_TMAFE.ShowActor()", $"Actor_TMAFE.MoveTo({slot.Left},{slot.Top})", "TMAFE.HideActor()"}, Lines(main))
        Finally
            Quit(main)
        End Try
    End Sub

    ' Find Next is wired twice (Handles and AddHandler); one press still moves one match on.
    <Fact>
    Public Sub FindNextAndReplaceWorkOnTheScript()
        Dim main = Start()
        Try
            Box(main).Text = "Agent_A.Show() Agent_B.Show() Agent_C.Show()"
            Menu(main, "ToolStripButton7")
            Dim f = main.MdiChildren.OfType(Of FindReplaceForm)().Single()
            Find(f, "txtFind").Text = "agent_"
            Find(f, "txtReplace").Text = "X_"
            ' The search ignores case: agent_ matches Agent_ at 0, and the second press moves to
            ' the next match at 15, the length of Agent_A.Show() plus its space.
            CType(Find(f, "btnFindNext"), Button).PerformClick()
            CType(Find(f, "btnFindNext"), Button).PerformClick()
            Assert.Equal({15, 6}, {Box(main).SelectionStart, Box(main).SelectionLength})
            ' Replace swaps the selected match and selects the next one: 15 plus the 11 characters
            ' of X_B.Show() and a space gives 26, the start of Agent_C.
            CType(Find(f, "btnReplace"), Button).PerformClick()
            Assert.Equal("Agent_A.Show() X_B.Show() Agent_C.Show()", Box(main).Text)
            Assert.Equal(26, Box(main).SelectionStart)
        Finally
            Quit(main)
        End Try
    End Sub

    <Fact>
    Public Sub AutosaveWritesTheRecoveryFileAndAutorecoverReadsItBack()
        Dim main = Start()
        Try
            Dim sf = main.MdiChildren.OfType(Of ScriptForm)().Single()
            ' The timer runs from the start every 10000 ms; its private _AutoRecoverTimer field is
            ' read by reflection.
            Dim timer = CType(GetType(ScriptForm).GetField("_AutoRecoverTimer", Hidden).GetValue(sf), Timer)
            Assert.Equal({True, 10000}, {timer.Enabled, timer.Interval})
            Box(main).Text = "Agent_GENIE.Show()"
            ' Calling the protected OnTick raises Tick at once, so the autosave runs without
            ' waiting ten seconds.
            GetType(Timer).GetMethod("OnTick", Hidden).Invoke(timer, {EventArgs.Empty})
            Assert.Equal("Agent_GENIE.Show()", File.ReadAllText(RecoveryFile))
            Box(main).Text = "Agent_GENIE.Hide()"
            sf.Close()   ' a user close only minimises, after writing the file
            Assert.Equal({False, True}, {sf.IsDisposed, sf.WindowState = FormWindowState.Minimized})
            Assert.Equal("Agent_GENIE.Hide()", File.ReadAllText(RecoveryFile))
            Box(main).Clear()
            Dim welcome As New StartupWindow()
            welcome.Show(main)
            Raise(Find(welcome, "PictureBox6"), "OnDoubleClick")   ' Autorecover
            Assert.Equal("Agent_GENIE.Hide()", Box(main).Text)
            Assert.True(welcome.IsDisposed)
        Finally
            Quit(main)
        End Try
    End Sub

    <Fact>
    Public Sub OpenMshConvertsTheMashScriptIntoScriptLines()
        Dim msh = Path.Combine(Dir, "s7.msh")
        ' The comment, Dim and WaitFor lines give no script line, BGColor #0000FF becomes the
        ' colour name Blue, Set Req = Genie.Play becomes a plain Play, and the Width and Height
        ' pair comes out as a single SetSize line.
        File.WriteAllLines(msh, {"' MASH", "Dim Genie", "BGColor ""#0000FF""", "Genie.Show", "Set Req = Genie.Play ""Greet""", "WaitFor Req",
                                 "Genie.Speak ""Say """"hi"""", friend""", "Genie.MoveTo 300, 200", "Genie.Width = 100", "Genie.Height = 121", "Genie.Hide"})
        Dim main = Start()
        Try
            Dim welcome As New StartupWindow()
            welcome.Show(main)
            Answer(msh)
            ' Answer supplies the .msh path to the open dialog that the double click on
            ' PictureBox5 brings up.
            Raise(Find(welcome, "PictureBox5"), "OnDoubleClick", EventArgs.Empty)   ' Open MSH Script
            Assert.Equal({"Background.Color(""Blue"")", "Agent_Genie.Show()", "Agent_Genie.Play(""Greet"")", "Agent_Genie.Speak(""Say """"hi"""", friend"")",
                          "Agent_Genie.MoveTo(300, 200)", "Agent_Genie.SetSize(110)", "Agent_Genie.Hide()"}, Lines(main))
        Finally
            Quit(main)
            File.Delete(msh)
        End Try
    End Sub

    ' The tool windows add their lines whatever the Record box says: Background's image goes first, a tint without a positive
    ' time has none. Played, a lasting tint that follows a timed one stays; a timed tint alone clears itself.
    <Fact>
    Public Sub BackgroundScreenAndSoundToolWindowsWriteLinesThatPlay()
        Dim wav = Path.Combine(Dir, "a.wav"), png = Path.Combine(Dir, "bg.png")
        ' A minimal PCM WAV: mono, 8000 samples per second, 8 bits, 800 data bytes of silence, so
        ' 0.1 s long; the RIFF size 36 + 800 counts everything after its own field.
        Using w As New BinaryWriter(File.Create(wav))
            w.Write("RIFF".ToCharArray()) : w.Write(36 + 800) : w.Write("WAVEfmt ".ToCharArray()) : w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(1))
            w.Write(8000) : w.Write(8000) : w.Write(CShort(1)) : w.Write(CShort(8)) : w.Write("data".ToCharArray()) : w.Write(800) : w.Write(New Byte(799) {})
        End Using
        ' A 4 by 4 bitmap saved as PNG gives the Background window an image to load.
        Using b As New Bitmap(4, 4)
            b.Save(png, Imaging.ImageFormat.Png)
        End Using
        Dim main = Start()
        Try
            CType(Find(main.MdiChildren.OfType(Of ScriptForm)().Single(), "CheckBox1"), CheckBox).Checked = False
            OpenTool(main, "Background")
            Dim bg = main.MdiChildren.OfType(Of Background)().Single()
            ' Added with no image chosen yet, the line is Background.Color("Black").
            CType(Find(bg, "addToCurrentPstnBtn"), Button).PerformClick()
            OpenTool(main, "Screen Effects")
            Dim fx = main.MdiChildren.OfType(Of ScreenEffects)().Single()
            Find(fx, "msBox").Text = "300"
            CType(Find(fx, "AddToScriptBtn"), Button).PerformClick()
            Find(fx, "msBox").Text = "-5"
            CType(Find(fx, "AddToScriptBtn"), Button).PerformClick()
            OpenTool(main, "Sound Effects")
            Dim snd = main.MdiChildren.OfType(Of SoundEffects)().Single()
            Find(snd, "TextBox1").Text = wav
            CType(Find(snd, "AddToScriptbtn"), Button).PerformClick()
            Find(bg, "ImagePathTextbox").Text = png
            Assert.NotNull(CType(Find(bg, "PictureBox1"), PictureBox).Image)
            ' AddToBeginningBtn puts the image line before all others, above the colour line that
            ' was added first.
            CType(Find(bg, "AddToBeginningBtn"), Button).PerformClick()
            Assert.Equal({"Background.Image(""" & png & """)", "Background.Color(""Black"")", "ScreenEffect.Tint(""Red"", 120, 300)", "ScreenEffect.Tint(""Red"", 120)", "SoundEffect.Play(""" & wav & """)"}, Lines(main))

            Menu(main, "PlayScriptToolStripMenuItem")
            Assert.Equal(Color.Black.ToArgb(), Application.OpenForms.OfType(Of BackgroundWindow)().Single().BackColor.ToArgb())
            ' A condition that never holds makes Pump just wait 800 ms, well past the 300 ms timed
            ' tint.
            Pump(Function() False, 800)
            Dim tint = Application.OpenForms.OfType(Of ScreenTintWindow)().Single()
            ' The lasting red tint stays, with opacity 120/255, about 0.47.
            Assert.Equal({Color.Red.ToArgb(), 120 / 255.0}, {tint.BackColor.ToArgb(), tint.Opacity})
            Box(main).Text = "ScreenEffect.Tint(""Blue"", 120, 300)"
            Menu(main, "PlayScriptToolStripMenuItem")
            ' Playing a lone timed blue tint disposes the red window, and the new one closes
            ' itself within the 3000 ms wait.
            Pump(Function() Not Application.OpenForms.OfType(Of ScreenTintWindow)().Any(), 3000)
            Assert.True(tint.IsDisposed AndAlso Not Application.OpenForms.OfType(Of ScreenTintWindow)().Any())
        Finally
            Quit(main)
            File.Delete(wav)
        End Try
    End Sub

    ' ---- the rules the jobs rest on ----

    <Fact>
    Public Sub ParserReadsEachLineFormAndItsDefaults()
        ' Of eight lines, the blank one and the \\ comment give no command, so six come out;
        ' lower-case actor_ and speak are accepted, and Scale becomes SetScaleCommand.
        Dim cmds = New ScriptParser().Parse(Script("  ", "\\ comment", "actor_Bob.Form.ID = 3", "Bob.speak(""Hi, """"you"""""")",
                                                    "Bob.Speak(""x"", 250)", "Bob.MoveTo(1, 2)", "Bob.Scale(5)", "Prop_STAR.PlayAction(2)"))
        Assert.Equal({"BindSlotCommand", "SpeakCommand", "SpeakCommand", "MoveToCommand", "SetScaleCommand", "PlayActionCommand"}, cmds.Select(Function(c) c.GetType().Name).ToArray())
        Assert.Equal({"Bob", "Bob", "Bob", "Bob", "Bob", "Prop_STAR"}, cmds.Select(Function(c) c.AliasName).ToArray())
        Assert.Equal(3, CType(cmds(0), BindSlotCommand).SlotId)
        ' A Speak without a duration gets 5000 ms, and the doubled quotes in its text become
        ' single ones.
        Assert.Equal({"Hi, ""you""", "5000", "x", "250"}, {CType(cmds(1), SpeakCommand).Text, CType(cmds(1), SpeakCommand).DurationMs.ToString(), CType(cmds(2), SpeakCommand).Text, CType(cmds(2), SpeakCommand).DurationMs.ToString()})
        Assert.Equal(600, CType(cmds(3), MoveToCommand).DurationMs)
        Assert.Equal(2, CType(cmds(5), PlayActionCommand).ActionId)
    End Sub

    ' SELNENEX functions: an empty text in If, a number stored with a decimal point under any culture, and Math over the
    ' actor's own properties.
    <Fact>
    Public Sub SelnenexFunctionsKeepEmptyTextsDecimalsAndTheActorsContext()
        Dim out = Path.Combine(Dir, "sx.txt"), culture = Threading.Thread.CurrentThread.CurrentCulture
        ' de-DE writes decimals with a comma, so 2.5 coming back unchanged shows the number is
        ' read and written independently of culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            SelnenexRuntime.TryHandleCommandLine("SELNENEX.SetVar(""n"", ""2.5"")")
            ' Unescaped, the text is [SELNENEX.If(1=2, "", "no")] SELNENEX.GetVarNum("n"): the
            ' false condition picks "no", and the empty text still counts as an argument.
            SelnenexRuntime.TryHandleCommandLine("SELNENEX.FileWrite(""" & out & """, ""[SELNENEX.If(1=2, """""""", """"no"""")] SELNENEX.GetVarNum(""""n"""")"")")
            Assert.Equal("[no] 2.5", File.ReadAllText(out))
        Finally
            ' The culture is restored even if an assertion fails, so later tests on this thread
            ' are unaffected.
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        Using actor As New FrontierActorControl() With {.SourceFile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ACTORS", "TMAFE.act")}
            ' Math adds 1 to TMAFE's pixel width, so 113 means ActorProp read 112 from the actor
            ' given as the last argument.
            Assert.Equal("113", SelnenexRuntime.ExpandFunctions("SELNENEX.Math(SELNENEX.ActorProp(""pixelwidth"") + 1)", Nothing, Nothing, actor))
        End Using
    End Sub

    ' A bad line stops the play before anything runs; a line that fails while playing stops it there.
    <Fact>
    Public Sub BadLinesAreRefusedWithTheirMessage()
        Dim stage As New ActorStage(), r As New ScriptRunner()
        ' err runs a script on an empty stage with no agent window and returns the message of
        ' whatever it throws.
        Dim err = Function(text As String) Assert.ThrowsAny(Of Exception)(Sub() r.RunHybrid(stage, Nothing, text)).Message
        Assert.Equal("Unrecognized script line: Bob.Show", err("SELNENEX.SetVar(""a"", ""1"")" & vbLf & "Bob.Show"))
        Assert.Equal("Unknown method: Dance", err("Actor_Bob.Dance()"))
        Assert.Equal("Unknown background command: Background.Fade()", err("Background.Fade()"))
        ' A non-number action id fails as a FormatException rather than with a message of its own.
        Assert.IsType(Of FormatException)(Assert.ThrowsAny(Of Exception)(Sub() r.RunHybrid(stage, Nothing, "Bob.PlayAction(wave)")))
        Assert.Equal("Agent window is not open.", err("Agent_GENIE.Show()"))
        Assert.Equal("Alias 'Bob' is not bound to a slot (missing Actor_Bob.Form.ID = N).", err("Actor_Bob.ShowActor()"))
        Assert.Equal("Actor file not found for alias 'Nobody'. Expected: ACTORS\Nobody.act", err("Actor_Nobody.Form.ID = 1" & vbLf & "Actor_Nobody.ShowActor()"))
        Using agents As New Form3Agent()
            ' With an agent window present, an agent name it does not know is refused instead.
            Assert.Equal("Unrecognized Agent line: Agent_NOBODY.Show()", Assert.ThrowsAny(Of Exception)(Sub() r.RunHybrid(stage, agents, "Agent_NOBODY.Show()")).Message)
        End Using
        Assert.False(r.IsPlayingBack)
    End Sub

    ' A wait ends when its action is done; a line failing after it ends the run with Play's "Script error" message (the
    ' program goes on), and a second Play ends the run before it instead of leaving it playing.
    <Fact>
    Public Sub AFailureAfterAWaitOrASecondPlayEndsTheRun()
        Dim out = Path.Combine(Dir, "s9.txt")
        Dim stage As New ActorStage(), r As New ScriptRunner()
        Try
            ' The Speak waits 200 ms, so RunHybrid returns normally and the unbound Bob fails
            ' later, shown as a message.
            r.RunHybrid(stage, Nothing, Script("Actor_TMAFE.Form.ID = 1", "Actor_TMAFE.Speak(""Hi"", 200)", "Actor_Bob.ShowActor()"))
            Assert.True(r.IsPlayingBack)
            Dim message = AnswerMessage()
            Pump(Function() message() IsNot Nothing)
            Assert.Equal({"Script error: Alias 'Bob' is not bound to a slot (missing Actor_Bob.Form.ID = N).", "False"}, {message(), r.IsPlayingBack.ToString()})
            r.RunHybrid(stage, Nothing, Script("Actor_TMAFE.Form.ID = 1", "Actor_TMAFE.ShowActor()", "SELNENEX.FileWrite(""" & out & """, ""first"")"))
            ' This call ends the run just started before its FileWrite line, so out never appears,
            ' while TMAFE is shown by the new run.
            r.RunHybrid(stage, Nothing, Script("Actor_TMAFE.Form.ID = 1", "Actor_TMAFE.ShowActor()"))
            Pump(Function() Not r.IsPlayingBack)
            Pump(Function() File.Exists(out), 2500)
            Assert.Equal({False, True}, {File.Exists(out), stage.Resolve("TMAFE").Visible})
            ' Speech longer than the usual 12 s wait is waited for to its end.
            r.RunHybrid(stage, Nothing, Script("Actor_TMAFE.Form.ID = 1", "Actor_TMAFE.Speak(""Hi"", 13000)", "SELNENEX.FileWrite(""" & out & """, ""after"")"))
            ' At 12.5 s the 13000 ms speech is still going, so the file must not exist yet.
            Pump(Function() File.Exists(out), 12500)
            Assert.False(File.Exists(out))
            ' Within 3 s more the speech ends and the FileWrite after it runs.
            Pump(Function() File.Exists(out), 3000)
            Assert.True(File.Exists(out))
        Finally
            r.Stop()
        End Try
    End Sub
End Class
