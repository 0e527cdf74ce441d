' "TTS Engines" and "Table Generator        1" (Agent tools, AgentObjects stand-in); a script module's output, "Decompiler (Module)".
Public Class AgentToolsTests

    <Fact>
    Public Sub TtsEnginesListsTheEnginesTheServerReports()
        Using f As New TTSEnginesAgent()
            f.Show()
            Dim items = CType(Find(f, "ListView1"), ListView).Items
            ' One row is expected for each line of CHARS/TTSENGINES.txt beside the test binaries.
            Assert.Equal(File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CHARS", "TTSENGINES.txt")).Length, items.Count)
            ' items(1) is the second row; SubItems starts with the row's own text, so the four
            ' values are compared in column order.
            Assert.Equal({"{CA141FD0-AC7F-11D1-97A3-006008273001}", "Adult Female #1, American English (TruVoice)", "English (United States)", "Female"},
                         items(1).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub TableGeneratorBuildsTheTableAndCopiesIt()
        Dim acs = Path.Combine(Path.GetTempPath(), "TableTest.acs")
        ' The file is plain text well under 1024 bytes, which the table shows as 0 KB, and its two
        ' Animation entries give animations = 2.
        File.WriteAllLines(acs, {"[AgentCharacter]", "Name=Merlin", "Description=A wizard", "Version=2.1", "GUID={1}",
                                 "OriginalWidth=128", "OriginalHeight=126", "Animation=Wave", "Animation=Greet"})
        Using f As New AgentpediaTableAgent()
            f.Show()
            Dim table = f.BuildTable(acs)
            Assert.Equal(String.Join(Environment.NewLine, "{{Agent data table", "| character name = Merlin", "| file name = TableTest.acs",
                "| description = A wizard", "| version = 2.1", "| guid = {1}", "| file size = 0 KB", "| animations = 2",
                "| width = 128px", "| height = 126px", "}}", ""), table)
            ' The character is unloaded again, so the next file loads under the same id.
            Assert.Equal(table, f.BuildTable(acs))
            ' TextBox1 is filled first so that the click on PictureBox2 has the table to copy to
            ' the clipboard.
            Find(f, "TextBox1").Text = table
            Click(Find(f, "PictureBox2"))
            Assert.Equal(table, Clipboard.GetText())
        End Using
    End Sub

    ' A .vbs module's SPEAK lines (cscript is not here) become Speak lines of the active agent in the script.
    <Fact>
    Public Sub ModuleSpeakOutputBecomesScriptLinesOfTheActiveAgent()
        Dim main = Start()
        Try
            ' Running a ROBBY line first makes ROBBY the active agent that the module's lines are
            ' written for.
            Form3Agent.Instance.TryExecuteScriptLineWait("ROBBY.SetSize(100)")
            Dim handle = GetType(ModuleList).GetMethod("HandleModuleOutput", Hidden)
            ' The quoted text keeps its doubled quotes unchanged, while the unquoted lower-case
            ' line has its keyword dropped and its words quoted.
            For Each line In {"SPEAK ""Say """"hi"""" there""", "speak plain words"}
                handle.Invoke(New ModuleList() With {.MdiParent = main}, {line})
            Next
            Dim script = CType(Find(main.MdiChildren.OfType(Of ScriptForm)().Single(), "TextBox1"), TextBox)
            Assert.Equal({"Agent_ROBBY.Speak(""Say """"hi"""" there"")", "Agent_ROBBY.Speak(""plain words"")"}, script.Lines.Where(Function(l) l <> "").ToArray())
        Finally
            Quit(main)
        End Try
    End Sub

    ' With the decompiler beside the program it is started at once: no question, nothing downloaded or written.
    <Fact>
    Public Sub DecompilerModuleStartsTheInstalledProgram()
        ' made records whether MODULES already existed, so cleanup removes that folder only when
        ' this test created it.
        Dim root = Path.Combine(Application.StartupPath, "MODULES"), made = Not Directory.Exists(root)
        Dim folder = Directory.CreateDirectory(Path.Combine(root, "MSAgentDecompile")).FullName
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "updatechecker.exe"), Path.Combine(folder, "DecompileMSAgent.exe"), True)
        Try
            Using main As New Actor_Toolkit()
                main.LaunchDecompilerModule()
            End Using
            ' The folder still holding only the copied file shows that nothing was downloaded or
            ' written beside it.
            Assert.Equal({"DecompileMSAgent.exe"}, Directory.GetFiles(folder).Select(AddressOf Path.GetFileName).ToArray())
        Finally
            Directory.Delete(folder, True)
            If made Then Directory.Delete(root)
        End Try
    End Sub
End Class
