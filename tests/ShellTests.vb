' The shell of the started program: tools list, Window/View, Edit, About, ReadMe, Exit, Modules.
Public Class ShellTests
    ' Some tests make the main form without Start: a recovery file left behind must not stop them.
    Public Sub New()
        ' xUnit builds a new instance of this class for every test, so this runs before each one,
        ' including tests such as the About test that construct Actor_Toolkit directly instead of
        ' calling Start.
        DeleteRecoveryFile()
    End Sub

    <Fact>
    Public Sub ToolsListOpensOneWindowPerEntryByDoubleClickOrEnter()
        Dim main = Start()
        Try
            ' The first call opens Background by double-click; the next line selects the same
            ' entry again through Enter and must not make a second window.
            OpenTool(main, "Background")
            OpenTool(main, "Background", True)
            OpenTool(main, "Settings", True)
            ' A separator line in the tools list is selectable but must open nothing.
            OpenTool(main, "---------------------------------------------------")
            ' Main (Agent) is already one of the start children, so this must reuse it rather than
            ' add another.
            OpenTool(main, "Main (Agent)")
            Assert.Single(main.MdiChildren.OfType(Of Background)())
            Assert.Single(main.MdiChildren.OfType(Of SettingsDialogbox)())
            ' Five children are expected: the three start children (Main (Actor), Main (Agent),
            ' Script) plus Background and Settings, so the repeat, the separator and Main (Agent)
            ' added nothing.
            Assert.Equal(5, main.MdiChildren.Length)
            ' A closed Main (Agent) is made again, and it is the one that scripts and tool windows reach.
            main.MdiChildren.OfType(Of Form3Agent)().Single().Close()
            OpenTool(main, "Main (Agent)")
            ' Assert.Same checks that the shared Form3Agent.Instance now refers to the newly made
            ' window, not the closed one.
            Assert.Same(Form3Agent.Instance, main.MdiChildren.OfType(Of Form3Agent)().Single())
        Finally
            Quit(main)
        End Try
    End Sub

    ' ModuleList reads MODULES beside the running exe (here the test runner), so the shipped sample is copied there.
    <Fact>
    Public Sub ModulesListsTheSampleAndRunsIt()
        ' made records whether this test creates MODULES, so the Finally block removes the root
        ' only when the test created it.
        Dim root = Path.Combine(Application.StartupPath, "MODULES"), made = Not Directory.Exists(root)
        ' Directory.CreateDirectory returns the existing folder when it is already there, so
        ' FullName is valid either way.
        Dim dirs = {"YouTubeToWav", "ShellTestA", "ShellTestB"}.Select(Function(d) Directory.CreateDirectory(Path.Combine(root, d)).FullName).ToArray()
        ' The sample's desc.txt is copied from the test output folder, overwriting any copy
        ' already present.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MODULES", "YouTubeToWav", "desc.txt"), Path.Combine(dirs(0), "desc.txt"), True)
        ' These lines check the parser: a lower-case key still counts, a line without a colon is
        ' skipped, a value keeps everything after the first colon ("Tools: extra"), and the second
        ' Developer line loses to the first.
        File.WriteAllLines(Path.Combine(dirs(1), "desc.txt"), {"developer: Me", "no colon here", "Description: Tools: extra", "Developer: Other"})
        Dim main = Start()
        Try
            OpenTool(main, "Modules")
            Dim list = CType(Find(main.MdiChildren.OfType(Of ModuleList)().Single(), "ListView1"), ListView)
            Dim items = list.Items.Cast(Of ListViewItem)().ToArray()
            Dim sample = items.Single(Function(i) i.Text = "YouTube to WAV")
            ' The sample's first three detail columns are compared in one array so that a single
            ' failure shows all three values.
            Assert.Equal({"Actor Toolkit", "1.0", "Freeware"}, {sample.SubItems(1).Text, sample.SubItems(2).Text, sample.SubItems(3).Text})
            ' No Name: the folder's name; keys in any case, the first wins; the value runs from the first colon.
            Dim a = items.Single(Function(i) i.Text = "ShellTestA")
            ' SubItems(1) holds the developer and SubItems(4) the description, as the "Me" and
            ' "Tools: extra" values show.
            Assert.Equal({"Me", "Tools: extra"}, {a.SubItems(1).Text, a.SubItems(4).Text})
            Assert.DoesNotContain(items, Function(i) i.Text = "ShellTestB")   ' no desc.txt
            ' The double-click acts on the selected item, so the sample is selected before the
            ' event is raised.
            sample.Selected = True
            Raise(list, "OnDoubleClick")
            Assert.Single(main.MdiChildren.OfType(Of SpeakWavAgent)())
        Finally
            Quit(main)
            ' The module folders are deleted first because Directory.Delete without recursion
            ' throws when the folder is not empty.
            For Each d In dirs
                Directory.Delete(d, True)
            Next
            If made Then Directory.Delete(root)
        End Try
    End Sub

    <Fact>
    Public Sub WindowMenuCascadesAndClosesAllAndViewHidesTheBars()
        Dim main = Start()
        Try
            ' Cascade is expected to give every start child its own location and all of them one
            ' shared size.
            Menu(main, "CascadeToolStripMenuItem")
            Dim kids = main.MdiChildren
            ' The number of distinct locations equals the number of children only when no two
            ' windows share a position.
            Assert.Equal(kids.Length, kids.Select(Function(c) c.Location).Distinct().Count())
            Assert.Single(kids.Select(Function(c) c.Size).Distinct())
            Menu(main, "ToolBarToolStripMenuItem")
            Menu(main, "StatusBarToolStripMenuItem")
            ' Controls("name") looks up a control by its Name, so both bars must keep these names.
            Assert.Equal({False, False}, {main.Controls("ToolStrip").Visible, main.Controls("StatusStrip").Visible})
            Menu(main, "CloseAllToolStripMenuItem")
            ' Main (Actor) and Script only minimise.
            Assert.Equal({"Main (Actor)", "Script"}, kids.Where(Function(c) Not c.IsDisposed AndAlso c.WindowState = FormWindowState.Minimized).Select(Function(c) c.Text).OrderBy(Function(t) t).ToArray())
            ' Of the three start children captured before Close All, only the two minimised ones
            ' survive, so Main (Agent) is expected to be disposed.
            Assert.Equal(2, kids.Count(Function(c) Not c.IsDisposed))
        Finally
            Quit(main)
        End Try
    End Sub

    <Fact>
    Public Sub EditMenuCopiesPastesUndoesAndCutsInTheActiveChild()
        Dim main = Start()
        Try
            Dim sf = main.MdiChildren.OfType(Of ScriptForm)().Single()
            Dim tb = CType(Find(sf, "TextBox1"), TextBox)
            ' The Edit commands act on the active child's focused control, so the form is
            ' activated and the box is made its active control.
            sf.Activate()
            sf.ActiveControl = tb
            tb.Text = "hello"
            tb.SelectAll()
            Menu(main, "CopyToolStripMenuItem")
            ' Select(5, 0) puts the caret after "hello" (five characters), so the paste appends
            ' instead of replacing.
            tb.Select(5, 0)
            Menu(main, "PasteToolStripMenuItem")
            Assert.Equal("hellohello", tb.Text)
            ' Undo is expected to take back only the paste, leaving the text typed before it.
            Menu(main, "UndoToolStripMenuItem")
            Assert.Equal("hello", tb.Text)
            tb.Select(0, 2)
            Menu(main, "CutToolStripMenuItem")
            ' Cut removes "he" (positions 0 and 1) and puts it on the system clipboard, which is
            ' read back directly.
            Assert.Equal({"llo", "he"}, {tb.Text, Clipboard.GetText()})
        Finally
            Quit(main)
        End Try
    End Sub

    <Fact>
    Public Sub EditMenuEnablesOnlyWhatTheFocusedBoxAllows()
        Dim main = Start()
        Try
            Dim sf = main.MdiChildren.OfType(Of ScriptForm)().Single()
            Dim tb = CType(Find(sf, "TextBox1"), TextBox)
            sf.Activate()
            sf.ActiveControl = tb
            tb.Text = "hello"
            tb.ReadOnly = True
            tb.Select(0, 2)
            Dim items = {"UndoToolStripMenuItem", "CutToolStripMenuItem", "CopyToolStripMenuItem", "PasteToolStripMenuItem"}
            ' The private DropDownOpening handler is invoked directly because it sets the Enabled
            ' states, which are then read back from the fields named with a leading underscore.
            Dim opening = Function()
                              GetType(Actor_Toolkit).GetMethod("EditToolStripMenuItem_DropDownOpening", Hidden).Invoke(main, {Nothing, EventArgs.Empty})
                              Return items.Select(Function(n) CType(GetType(Actor_Toolkit).GetField("_" & n, Hidden).GetValue(main), ToolStripItem).Enabled).ToArray()
                          End Function
            ' A read-only box with a selection allows only Copy: Undo, Cut and Paste stay
            ' disabled.
            Assert.Equal({False, False, True, False}, opening())
            sf.ActiveControl = Find(sf, "CheckBox1")
            ' A CheckBox offers none of these operations, so all four items are disabled.
            Assert.Equal({False, False, False, False}, opening())
        Finally
            Quit(main)
        End Try
    End Sub

    <Fact>
    Public Sub HelpAboutShowsTheAssemblyInfoAndToolbarReadMeOpens()
        ' The form is built directly and disposed by Using, so this test needs neither Start nor
        ' Quit.
        Using main As New Actor_Toolkit()
            Menu(main, "AboutToolStripMenuItem")
            Dim about = Application.OpenForms.OfType(Of About)().Single(), asm = GetType(About).Assembly
            Assert.Equal(asm.GetCustomAttribute(Of AssemblyTitleAttribute)().Title, about.Controls("lblTitle").Text)
            Assert.Equal("Version " & asm.GetName().Version.ToString(), about.Controls("lblVersion").Text)
            Assert.Equal(If(asm.GetCustomAttribute(Of AssemblyCopyrightAttribute)()?.Copyright, ""), about.Controls("lblCopyright").Text)
            Assert.Equal(If(asm.GetCustomAttribute(Of AssemblyDescriptionAttribute)()?.Description, ""), about.Controls("txtDescription").Text)
            ' ToolStripButton9 is the toolbar button that opens ReadMe; About is still open, so
            ' two forms are counted next.
            Menu(main, "ToolStripButton9")
            Dim shown = Application.OpenForms.Cast(Of Form)().Where(Function(f) TypeOf f Is About OrElse TypeOf f Is ReadMe).ToArray()
            Assert.Equal(2, shown.Length)
            Assert.Contains("ACTORS", shown.OfType(Of ReadMe)().Single().Controls("TextBox1").Text)
            For Each f In shown
                f.Close()
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ExitClosesTheChildrenAndDisconnectsTheAgent()
        Dim main = Start()
        Dim kids = main.MdiChildren
        ' The agent is read from the private field before Exit because the form is disposed
        ' afterwards.
        Dim agent = GetType(Actor_Toolkit).GetField("_MyAgent", Hidden).GetValue(main)
        Menu(main, "ExitToolStripMenuItem")
        Assert.True(main.IsDisposed)
        Assert.True(kids.All(Function(c) c.IsDisposed))
        Assert.False(CType(agent, AgentObjects.Agent).Connected)
        ' The welcome window may or may not be open, depending on the saved setting;
        ' SingleOrDefault with ?. handles both cases.
        Application.OpenForms.OfType(Of StartupWindow)().SingleOrDefault()?.Close()
        ' Exit bypasses Quit, so the recovery file the script window writes on close is removed
        ' here.
        DeleteRecoveryFile()
    End Sub
End Class
