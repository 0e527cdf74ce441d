' Actor tools over the FrontierUtopia stand-in: Main (Actor) and its slots, Properties Viewer, Table Generator, Character Size,
' Word Balloon Testkit, Desktop Actor, Transparency Color, the toolbar and Properties menu, the guide and Change assistant.
Public Class ActorToolsTests
    ''' <summary>
    ''' The folder is taken from the test assembly's base directory rather than the working
    ''' directory. The tests load SELRIRO.act and TMAFE.act from it, and one test writes ZED.ACT
    ''' into it for the length of the run.
    ''' </summary>
    Private Shared ReadOnly Actors As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ACTORS")

    ' Some tests make the main form without Start: a recovery file left behind must not stop them.
    Public Sub New()
        ' xUnit creates a new instance of the class for each Fact, so the file is removed before
        ' every test, not once for the class.
        DeleteRecoveryFile()
    End Sub

    ' Closes the newest tip balloon and gives its header.
    Private Shared Function CloseTip() As String
        ' Last picks the tip opened most recently, because Application.OpenForms lists forms in
        ' the order they opened. If no tip is open, Last throws and the test fails at this point.
        Dim tip = Application.OpenForms.OfType(Of TipPopupWindow)().Last()
        tip.Close()
        ' The private _header field is read through reflection after Close, so the value comes
        ' from the closed form's field rather than from any visible control.
        Return CStr(GetType(TipPopupWindow).GetField("_header", Hidden).GetValue(tip))
    End Function

    ' The action the actor reports finished within two seconds of act (0 for none).
    Private Shared Function Finished(actor As FrontierActorControl, act As Action) As Integer
        Dim id = 0
        ' The handler is kept in h so that RemoveHandler detaches this very delegate. Otherwise it
        ' would stay attached to the actor and write into this call's id during later calls.
        Dim h As FrontierActorControl.ActionFinishedEventHandler = Sub(a) id = a
        AddHandler actor.ActionFinished, h
        act()
        ' If no ActionFinished arrives within 2000 ms, id stays 0, and that 0 is what the tests
        ' compare against to mean "nothing finished".
        Pump(Function() id <> 0, 2000)
        RemoveHandler actor.ActionFinished, h
        Return id
    End Function

    <Fact>
    Public Sub MainShowsPlaysSpeaksAndHidesAnActorShowsAPropAndTellsWhatsThis()
        Dim main = Start()
        Try
            ' Single throws unless exactly one child of each type is open, so Start must open both
            ' Main (Actor) and the Script window.
            Dim f = main.MdiChildren.OfType(Of Form3)().Single(), script = main.MdiChildren.OfType(Of ScriptForm)().Single()
            ' Recording is switched on before any action. The script lines compared at the end of
            ' the test expect every later step to appear in TextBox1.
            CType(Find(script, "CheckBox1"), CheckBox).Checked = True
            CType(Find(f, "ComboBoxActors"), ComboBox).SelectedItem = "TMAFE"
            Click(Find(f, "btnShow"))
            Dim slot = f.Stage.Resolve("TMAFE")
            ' The combo item TMAFE yields the name "Tmafe", and action 1 has no name, so the box
            ' shows the "actionUnknown (id)" form used for unnamed ids.
            Assert.Equal({"Tmafe", "actionUnknown (1)"}, {slot.ActorControl.CharacterName, Find(f, "ActionComboBox").Text})
            ' The slot is a separate top-level form, so its Location is in screen coordinates. It
            ' is compared with the panel's top-left corner turned into screen coordinates.
            Assert.Equal(Find(f, "Panel1").PointToScreen(Point.Empty), slot.Location)   ' on the panel, also on a scaled form
            Click(Find(f, "BtnPlay"))
            ' The expected Speak line is Speak("Hi ""there""!"): the quotes in the text are
            ' doubled by VB string rules, and the line break between "there" and "!" is gone.
            Find(f, "TextBox2").Text = "Hi ""there""" & vbCrLf & "!"
            Click(Find(f, "FrontierCircleButtonControl1"))
            Click(Find(f, "FrontierCircleButtonControl2"))
            ' Hiding the actor reports action 31 as finished; after that the slot form is no
            ' longer visible.
            Assert.Equal(31, Finished(slot.ActorControl, Sub() Click(Find(f, "btnHide"))))
            Assert.False(slot.Visible)
            CType(Find(f, "PropComboBox"), ComboBox).SelectedItem = "STAR"
            Click(Find(f, "btnShowProp"))
            Assert.Equal("Star", f.Stage.Resolve("Prop_STAR").ActorControl.CharacterName)
            ' The actor took form ID 1 and the prop form ID 2, and the prop's alias carries the
            ' Prop_ prefix. Blank lines are filtered out before comparing, so only the order of
            ' commands counts.
            Assert.Equal({"Actor_TMAFE.Form.ID = 1", "Actor_TMAFE.ShowActor()", "Actor_TMAFE.PlayAction(1)", "Actor_TMAFE.Speak(""Hi """"there""""!"")",
                          "Actor_TMAFE.HideActor()", "Prop_STAR.Form.ID = 2", "Prop_STAR.ShowActor()"},
                         CType(Find(script, "TextBox1"), TextBox).Lines.Where(Function(l) l <> "").ToArray())

            ' What's This? from the right-click menu of the control that was right-clicked; the tip points at its centre.
            For Each tip In {({"ComboBoxActors", "Actor selector"}), ({"PropComboBox", "Prop selector"})}
                Dim combo = Find(f, tip(0))
                ' The right-click is raised at (5, 5) inside the combo. The tip must still point
                ' at the combo's centre, not at the click position.
                Raise(combo, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
                combo.ContextMenuStrip.Items("miWhatsThis").PerformClick()
                Dim target = GetType(TipPopupWindow).GetField("_targetScreenPoint", Hidden).GetValue(Application.OpenForms.OfType(Of TipPopupWindow)().Last())
                ' Integer division gives the centre. For example, a combo 121 pixels wide and 21
                ' high gives (60, 10) in client coordinates before conversion to screen
                ' coordinates.
                Assert.Equal(combo.PointToScreen(New Point(combo.Width \ 2, combo.Height \ 2)), CType(target, Point))
                Assert.Equal(tip(1), CloseTip())
            Next
        Finally
            Quit(main)
        End Try
    End Sub

    ' A press on a slot starts the drag: it selects the slot and is swallowed, also where ReleaseCapture is missing (Mono).
    <Fact>
    Public Sub PressOnASlotSelectsItWithoutReleaseCapture()
        Dim stage As New ActorStage()
        Dim slot = stage.GetSlot(3)
        ' GetExisting is a shared method on a private nested type, so it is invoked through
        ' reflection with Nothing as the target.
        Dim filter = CType(GetType(ActorSlotForm).GetNestedType("SlotDragMessageFilter", BindingFlags.NonPublic).GetMethod("GetExisting").Invoke(Nothing, {slot}), IMessageFilter)
        ' &H201 is the Windows WM_LBUTTONDOWN message. Under the IMessageFilter contract, True
        ' means the filter consumed the message and it is not dispatched any further.
        Assert.True(filter.PreFilterMessage(Message.Create(slot.ActorControl.Handle, &H201, IntPtr.Zero, IntPtr.Zero)))
        ' The press alone, with no click or release, is enough to make slot 3 the active one.
        Assert.Equal(3, stage.ActiveSlotId)
    End Sub

    <Fact>
    Public Sub InPropertiesViewerShowsTheActorsPropertiesAndPlaysAnAction()
        Dim main = Start()
        Try
            Answer(Path.Combine(Actors, "SELRIRO.act"))
            Menu(main, "InPropertiesViewerToolStripMenuItem")
            Dim pv = main.MdiChildren.OfType(Of Form2)().Single()
            ' The dialog's filter must end with the ANI pattern, so props can be opened in the
            ' same viewer as actors.
            Assert.EndsWith("|*.ANI", CType(GetType(Form2).GetField("_OpenFileDialog1", Hidden).GetValue(pv), OpenFileDialog).Filter)
            ' The text boxes are read in the listed order, TextBox4 last, so the expected values
            ' follow that order rather than the numeric order of the names.
            Assert.Equal({"Selriro", "2", "11", "128", "128", "0 KB"}, {"TextBox2", "TextBox3", "TextBox5", "TextBox6", "TextBox7", "TextBox4"}.Select(Function(n) Find(pv, n).Text).ToArray())
            ' The test expects index 3 of the list to be action 4 when it is played.
            CType(Find(pv, "ActionComboBox"), ComboBox).SelectedIndex = 3
            Dim actor = CType(Find(pv, "FrontierActorControl1"), FrontierActorControl)
            Assert.Equal(4, Finished(actor, Sub() Click(Find(pv, "Button1"))))
            ' A click on the figure plays action 5; the prop has none, which is no error.
            Answer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PROPS", "STAR.ani"))
            Click(Find(pv, "btnOpen"))
            Assert.Equal("Star", Find(pv, "TextBox2").Text)
            ' No assertion follows: the step passes as long as a click on a prop without action 5
            ' throws nothing.
            Click(actor)
        Finally
            Quit(main)
        End Try
    End Sub

    <Fact>
    Public Sub TableGeneratorBuildsTheActorTableAndCopiesIt()
        ' The Table Generator is built and shown on its own, without the main window, and Using
        ' disposes it at the end.
        Using f As New Form4()
            f.Show()
            Assert.EndsWith("|*.ANI", CType(GetType(Form4).GetField("_OpenFileDialog1", Hidden).GetValue(f), OpenFileDialog).Filter)
            Answer(Path.Combine(Actors, "TMAFE.act"))
            Click(Find(f, "FrontierLabelControl1"))
            Dim table = Find(f, "TextBox1").Text
            ' The last empty element of the Join means the table ends with a line break after the
            ' closing braces.
            Assert.Equal(String.Join(Environment.NewLine, "{{Actor data table", "| character name = Tmafe", "| file name = TMAFE.act",
                "| description = A cheerful actor who waves, bows and dances.", "| pick me =TBA, YOU MAY LEAVE THIS BLANK FOR NOW!",
                "| file size = 0 KB", "| animations = 13", "| width = 112px", "| height = 136px", "}}", ""), table)
            Click(Find(f, "FrontierLabelControl2"))
            ' The copy must put exactly the generated text on the clipboard, trailing line break
            ' included.
            Assert.Equal(table, Clipboard.GetText())
        End Using
    End Sub

    <Fact>
    Public Sub CharacterSizeScalesTheActiveActorAndRecordsIt()
        Dim main = Start()
        Try
            Dim f = main.MdiChildren.OfType(Of Form3)().Single(), script = main.MdiChildren.OfType(Of ScriptForm)().Single()
            CType(Find(script, "CheckBox1"), CheckBox).Checked = True
            CType(Find(f, "ComboBoxActors"), ComboBox).SelectedItem = "SELRIRO"
            Click(Find(f, "btnShow"))
            OpenTool(main, "Character Size")
            Dim size = main.MdiChildren.OfType(Of CharacterSize)().Single()
            CType(Find(size, "NumericUpDown1"), NumericUpDown).Value = 150
            Click(Find(size, "Button1"))
            Dim slot = f.Stage.Resolve("SELRIRO")
            ' The scale is checked both on the slot form and on its actor control, so both must be
            ' set to 150.
            Assert.Equal({150, 150}, {slot.ScalePercent, slot.ActorControl.ScalePercent})
            Assert.Equal(New Size(288, 216), slot.ClientSize)
            ' Only the last non-empty script line is checked, so the scale change must be recorded
            ' after the Show commands.
            Assert.Equal("Actor_SELRIRO.SetScale(150)", CType(Find(script, "TextBox1"), TextBox).Lines.Last(Function(l) l <> ""))
        Finally
            Quit(main)
        End Try
    End Sub

    <Fact>
    Public Sub WordBalloonKitMirrorsTheBalloonAndFallsBackOnBadText()
        Using f As New WordBalloonKit()
            f.Show()
            Dim balloon = CType(Find(f, "FrontierRgnwndControl1"), FrontierRgnwndControl)
            ' The kit's edit box 5 starts out showing the balloon's CornerRadius, which is 14
            ' unless the designer sets it otherwise.
            Assert.Equal(balloon.CornerRadius.ToString(), Find(f, "FrontierEditControl5").Text)
            Find(f, "FrontierEditControl1").Text = "60"
            Find(f, "FrontierEditControl2").Text = "25"
            ' Typing into edit boxes 1 and 2 changes DipOffset and DipHeight at once, with no
            ' extra confirmation step.
            Assert.Equal({60, 25}, {balloon.DipOffset, balloon.DipHeight})
            Find(f, "FrontierEditControl2").Text = "abc"
            ' "abc" does not parse, and DipHeight becomes 10, the control's initial value, not the
            ' 25 set just before.
            Assert.Equal(10, balloon.DipHeight)
        End Using
    End Sub

    <Fact>
    Public Sub DesktopActorShowsThePickedActorDragsAndClosesWhenCancelledOrUnplayable()
        Using main As New Actor_Toolkit()
            Answer(Path.Combine(Actors, "SELRIRO.act"))
            OpenTool(main, "Desktop Actor")
            Dim pet = Application.OpenForms.OfType(Of PetForm)().Single()
            Dim actor = CType(pet.Controls("FrontierActorControl1"), FrontierActorControl)
            Assert.Equal("Selriro", actor.CharacterName)
            ' The press starts a drag of the pet window; Mono has no ReleaseCapture, and the press must not fail for it.
            Raise(actor, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            ' The press and release have no assertion: the step passes as long as neither raised
            ' handler throws.
            Raise(actor, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            pet.Close()
            Answer(Nothing)
            OpenTool(main, "Desktop Actor")
            ' Assert.All also passes on an empty collection, so a cancelled pick may either show
            ' no pet form at all or leave only hidden ones.
            Assert.All(Application.OpenForms.OfType(Of PetForm)(), Sub(p) Assert.False(p.Visible))
            ' A file that is not an actor closes the pet quietly.
            Dim bad = Path.Combine(Path.GetTempPath(), "ActorToolsBad.act")
            File.WriteAllLines(bad, {"Name=X", "Width=abc"})
            Answer(bad)
            Dim failure As Exception = Nothing
            ' WinForms sends unhandled exceptions from UI event handlers to
            ' Application.ThreadException, so catching it here shows whether opening the bad file
            ' threw inside a handler.
            Dim report As Threading.ThreadExceptionEventHandler = Sub(s, e) failure = e.Exception
            AddHandler Application.ThreadException, report
            OpenTool(main, "Desktop Actor")
            RemoveHandler Application.ThreadException, report
            Assert.Null(failure)
            Assert.All(Application.OpenForms.OfType(Of PetForm)(), Sub(p) Assert.False(p.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub TransparencyColorIsSaved()
        ' Using disposes the two resources in reverse order: the main form first, then kept, which
        ' restores the settings.
        Using kept = KeepSettings(), main As New Actor_Toolkit()
            ' The colour is preset on the form's dialog, so whatever the dialog returns through
            ' Answer(Nothing), Teal is the colour the tool sees.
            CType(GetType(Actor_Toolkit).GetProperty("ColorDialog1", Hidden).GetValue(main), ColorDialog).Color = Color.Teal
            Answer(Nothing)
            OpenTool(main, "Transparency Color...")
            ' Colours are compared as ARGB values, because Color equality also compares names, and
            ' the named Teal differs from an unnamed colour with the same value.
            Assert.Equal(Color.Teal.ToArgb(), CType(Settings("DefaultTransparencyColor"), Color).ToArgb())
        End Using
    End Sub

    ' Stop and Idle, Stop and Animate and Stop act on the active child's FrontierActorControl1; Properties shows the sheet.
    <Fact>
    Public Sub ToolbarActsOnTheActiveChildsActorAndPropertiesShowsTheSheet()
        Dim main = Start()
        Try
            Dim bar = CType(main.Controls("ToolStrip"), ToolStrip)
            Dim f = CType(main.ActiveMdiChild, Form3)
            ' With no actor shown, the button must simply do nothing and throw no exception.
            bar.Items("ToolStripButton2").PerformClick()   ' no actor shown in Main (Actor) yet: nothing to stop
            CType(Find(f, "ComboBoxActors"), ComboBox).SelectedItem = "TMAFE"
            Click(Find(f, "btnShow"))
            ' Stop and Idle ends with action 1 reported, both for Main (Actor)'s shown actor and
            ' for a Properties Viewer's FrontierActorControl1.
            Assert.Equal(1, Finished(f.GetCurrentActorControl(), Sub() bar.Items("ToolStripButton2").PerformClick()))   ' Main (Actor)'s shown actor
            main.OpenChildForm(Of Form2)()
            Dim actor = CType(Find(main.ActiveMdiChild, "FrontierActorControl1"), FrontierActorControl)
            actor.SourceFile = Path.Combine(Actors, "TMAFE.act")
            Assert.Equal(1, Finished(actor, Sub() bar.Items("ToolStripButton2").PerformClick()))
            ' Stop and Animate may report any action the engine has, so only membership in
            ' GetActions is checked.
            Assert.Contains(Finished(actor, Sub() bar.Items("ToolStripButton3").PerformClick()), actor.Engine.GetActions())
            ' Stop is pressed right after PlayAction(5), and the expected 0 means no action
            ' reports finished within two seconds.
            Assert.Equal(0, Finished(actor, Sub()
                                                actor.PlayAction(5)
                                                bar.Items("ToolStripButton4").PerformClick()
                                            End Sub))
            Menu(main, "PropertiesToolStripMenuItem")
            ' Single throws unless exactly one form titled "Actor Properties" is open, then that
            ' form is closed.
            Application.OpenForms.Cast(Of Form)().Single(Function(x) x.Text = "Actor Properties").Close()
        Finally
            Quit(main)
        End Try
    End Sub

    <Fact>
    Public Sub GuideBalloonMenuOopsPodiumAndShowGuide()
        Dim main = Start()
        Try
            Click(Find(main, "FrontierCircleButtonControl1"))   ' Okay! on the welcome balloon
            Assert.False(main.Controls("FrontierRgnwndControl1").Visible)
            Dim guide = Find(main, "FrontierActorControl1"), menu = main.Controls("Panel2"), podium = main.Controls("FrontierPodiumControl1"), ask = main.Controls("Panel3")
            Click(guide)
            Assert.True(menu.Visible)
            ' A click on ContentPanel reaches the balloon's Click handlers, because
            ' FrontierRgnwndControl forwards ContentPanel.Click to its own OnClick.
            Click(Find(main, "FrontierRgnwndControl2").Controls("ContentPanel"))   ' a click beside the buttons
            Assert.Equal("Oops!", CloseTip())
            Click(Find(main, "FrontierBigOfficeButtonControl1"))   ' Cancel
            Assert.False(menu.Visible)
            Click(podium)
            Assert.True(ask.Visible)
            Click(Find(main, "FrontierCircleButtonControl3"))   ' No
            ' No hides only the question panel, and the guide stays visible.
            Assert.Equal({False, True}, {ask.Visible, guide.Visible})
            Click(podium)
            Click(Find(main, "FrontierCircleButtonControl2"))   ' Yes
            ' Yes hides both the guide and the podium, and Show Guide below brings both back.
            Assert.Equal({False, False}, {guide.Visible, podium.Visible})
            OpenTool(main, "Show Guide")
            Assert.Equal({True, True}, {guide.Visible, podium.Visible})
            Click(guide)
            Click(Find(main, "FrontierOfficeButtonControl2"))   ' Open a properties window...
            ' The guide menu's button opens exactly one Properties Viewer child.
            Assert.Single(main.MdiChildren.OfType(Of Form2)())
        Finally
            Quit(main)
        End Try
    End Sub

    <Fact>
    Public Sub ChangeAssistantPicksAnotherActorAndResetAssistantBringsSelririoBack()
        ' kept is not in a Using block; it is disposed in Finally after Quit. ZED.ACT is written
        ' before Start so that the picker lists it.
        Dim kept = KeepSettings(), zed = Path.Combine(Actors, "ZED.ACT")
        File.WriteAllLines(zed, {"Name=Zed", "Actions=1"})
        Dim main = Start()
        Try
            Click(Find(main, "FrontierActorControl1"))
            Click(Find(main, "FrontierOfficeButtonControl4"))   ' Change assistant...
            Dim pick = Application.OpenForms.OfType(Of PickMeForm)().Single()
            Assert.Equal("Selriro", Find(pick, "FrontierLabelControl1").Text)
            ' Going back from the first actor, Selriro, wraps to the last one, Zed. This shows
            ' both that the list wraps and that the upper-case .ACT extension is listed.
            Click(Find(pick, "BackBtn"))   ' from the first actor back to the last, an upper-case .ACT
            Assert.Equal("Zed", Find(pick, "FrontierLabelControl1").Text)
            Click(Find(pick, "BackBtn"))
            Assert.Equal("Tmafe", Find(pick, "FrontierLabelControl1").Text)
            Click(Find(pick, "FrontierCircleButtonControl1"))   ' Pick Me!
            Dim guide = CType(Find(main, "FrontierActorControl1"), FrontierActorControl)
            ' After Pick Me! the setting holds the full path of TMAFE.act, and the guide already
            ' shows Tmafe.
            Assert.Equal({Path.Combine(Actors, "TMAFE.act"), "Tmafe"}, {CStr(Settings("AssistantPath")), guide.CharacterName})
            Assert.True(pick.IsDisposed)
            OpenTool(main, "Reset Assistant...")
            ' Reset stores the bare file name SELRIRO_BETA.ACT, not a full path, and the guide
            ' goes back to Selriro.
            Assert.Equal({"SELRIRO_BETA.ACT", "Selriro"}, {CStr(Settings("AssistantPath")), guide.CharacterName})
        Finally
            Quit(main)
            kept.Dispose()
            File.Delete(zed)
        End Try
    End Sub

    ' Actions are named from defaultactions.h beside the actor: the first name of an id wins; hex values are skipped.
    <Fact>
    Public Sub PropertiesViewerNamesActionsFromDefaultActionsBesideTheActor()
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "ActorToolsNames")).FullName
        File.WriteAllLines(Path.Combine(dir, "Z.act"), {"Name=Zed", "Actions=16,4,3"})
        ' The header holds a cast in parentheses with a trailing comment, a repeat of id 3, and a
        ' hex value, to exercise each parsing rule.
        File.WriteAllLines(Path.Combine(dir, "defaultactions.h"), {"#define WAVE 3", "#define BOW ((UINT)4) // bow", "#define ALSO 3", "#define HEXED 0x10"})
        Using f As New Form2()
            f.Show()
            Answer(Path.Combine(dir, "Z.act"))
            Click(Find(f, "btnOpen"))
            ' For Actions=16,4,3 the ids 3 and 4 take WAVE and BOW, with WAVE beating ALSO. 16
            ' stays unknown because HEXED is given in hex. The items come out as 3, 4, 16, in
            ' ascending order rather than file order.
            Assert.Equal({"WAVE (3)", "BOW (4)", "actionUnknown (16)"}, CType(Find(f, "ActionComboBox"), ComboBox).Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray())
        End Using
        ' The folder is deleted only after the form is disposed, and the recursive delete also
        ' removes both written files.
        Directory.Delete(dir, True)
    End Sub

    ' A slot bound to another alias (after Clear Stage, or taken over by a script line) loads the new alias's actor.
    <Fact>
    Public Sub ASlotBoundToANewAliasShowsTheNewActor()
        Dim stage As New ActorStage()
        Dim bind = Function(a As String)
                       stage.BindAlias(a, 1)
                       stage.EnsureActorLoaded(a)
                       Return stage.GetSlot(1).ActorControl.CharacterName
                   End Function
        bind("SELRIRO")
        ' Resetting the stage without recording frees slot 1, so TMAFE can then be bound to it.
        stage.ResetAllNoRecord()
        Assert.Equal("Tmafe", bind("TMAFE"))
        ' Binding Actor_SELRIRO to slot 1 takes the slot away from TMAFE, which leaves TMAFE
        ' unbound.
        Assert.Equal("Selriro", bind("Actor_SELRIRO"))
        Assert.False(stage.IsAliasBound("TMAFE"))
        ' "selriro" in lower case without the prefix resolves to the same alias as Actor_SELRIRO,
        ' so the slot keeps its loaded actor.
        Assert.Equal("Selriro", bind("selriro"))   ' the same alias keeps its actor
    End Sub

    ' The notice the main window shows 3 s after start: at (190, 1) of its client area for 2.2 s, kept inside the area; a click closes it.
    <Fact>
    Public Sub PropertiesViewerNoticeShowsInsideTheMainWindowAndClosesOnClick()
        Dim main = Start()
        Try
            Dim client = main.Controls.OfType(Of MdiClient)().Single()
            ' The timer's protected OnTick is invoked through reflection, so the notice appears at
            ' once instead of after the timer's delay.
            GetType(Timer).GetMethod("OnTick", Hidden).Invoke(GetType(Actor_Toolkit).GetField("_RgnwndTimer", Hidden).GetValue(main), {EventArgs.Empty})
            Dim note = Application.OpenForms.OfType(Of RgnwndPropViewNoti)().Last()
            Assert.Equal({client.PointToScreen(New Point(190, 1)).ToString(), "2200"}, {note.Location.ToString(), note.DurationMs.ToString()})
            Raise(note, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            Assert.True(note.IsDisposed)
            Using far As New RgnwndPropViewNoti()
                ' The requested point (99999, -7) lies far outside the client area. It is pulled
                ' back to the right edge, at x = client width minus notice width, and to y = 0.
                ' The duration of 10 comes back as 50.
                far.ShowInMdiParent(main, New Point(99999, -7), 10)
                Assert.Equal({client.PointToScreen(New Point(client.ClientSize.Width - far.Width, 0)).ToString(), "50"}, {far.Location.ToString(), far.DurationMs.ToString()})
            End Using
        Finally
            Quit(main)
        End Try
    End Sub
End Class
