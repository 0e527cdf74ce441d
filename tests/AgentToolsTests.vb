' "TTS Engines" and "Table Generator        1" (Agent tools, AgentObjects stand-in).
Public Class AgentToolsTests

    <Fact>
    Public Sub TtsEnginesListsTheEnginesTheServerReports()
        Using f As New TTSEnginesAgent()
            f.Show()
            Dim items = CType(Find(f, "ListView1"), ListView).Items
            Assert.Equal(File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CHARS", "TTSENGINES.txt")).Length, items.Count)
            Assert.Equal({"{CA141FD0-AC7F-11D1-97A3-006008273001}", "Adult Female #1, American English (TruVoice)", "English (United States)", "Female"},
                         items(1).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub TableGeneratorBuildsTheTableAndCopiesIt()
        Dim acs = Path.Combine(Path.GetTempPath(), "TableTest.acs")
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
            Find(f, "TextBox1").Text = table
            Click(Find(f, "PictureBox2"))
            Assert.Equal(table, Clipboard.GetText())
        End Using
    End Sub
End Class
