' The start: the main window as the program joins it (My.Forms.Actor_Toolkit), its Load and its children;
' the welcome window: New, Recent and "Don't show this window in the future".
Public Class StartTests
    Private Shared Function Welcome() As StartupWindow
        Return Application.OpenForms.OfType(Of StartupWindow)().SingleOrDefault()
    End Function

    <Fact>
    Public Sub StartOpensTheChildrenAndTheWelcomeUntilItIsTurnedOff()
        ' KeepSettings restores every setting when the Using block ends, including the welcome
        ' flag that this test turns off.
        Using KeepSettings()
            Settings("EnableWelcomeWindow") = True
            Dim main = Start()
            Assert.True(main.IsMdiContainer)
            ' Sorting the titles makes the check independent of the order in which the children
            ' were created.
            Assert.Equal({"Main (Actor)", "Main (Agent)", "Script"}, main.MdiChildren.Select(Function(c) c.Text).OrderBy(Function(t) t).ToArray())
            ' The entry is matched exactly, including its run of spaces before the count.
            Assert.Contains("Properties Viewer             1", CType(main.Controls("lstTools"), ListBox).Items.Cast(Of String)())
            Assert.True(main.Controls("FrontierRgnwndControl1").Visible)
            Dim w = Welcome()
            ' The box must be checked before New closes the window, because closing is what stores
            ' the choice.
            CType(Find(w, "CheckBox1"), CheckBox).Checked = True
            Raise(Find(w, "PictureBox2"), "OnDoubleClick")   ' New only closes the welcome
            Assert.True(w.IsDisposed)
            Quit(main)

            ' The second start must show the same three children but no welcome, since the flag
            ' was cleared by the first run.
            main = Start()
            Assert.Equal(3, main.MdiChildren.Length)
            Assert.Null(Welcome())
            Quit(main)
        End Using
    End Sub

    <Fact>
    Public Sub RecentScriptOpensInTheScriptWindowAndMovesToTheTop()
        ' GetTempFileName creates an empty file, so older is a real path in the recent list next
        ' to the script.
        Dim older = Path.GetTempFileName(), ats = Path.Combine(Path.GetTempPath(), "StartTests.ats")
        File.WriteAllText(ats, "Agent_GENIE.Show()")
        Using KeepSettings()
            Settings("RecentFiles") = New StringCollection From {older, ats}
            Settings("EnableWelcomeWindow") = True
            Dim main = Start()
            CType(Find(Welcome(), "TabControl1"), TabControl).SelectedIndex = 1
            Dim recent = CType(Find(Welcome(), "RecentListView"), ListView)
            ' Items(1) is the .ats script, the second entry of the stored list.
            recent.Items(1).Selected = True
            Raise(recent, "OnDoubleClick")
            Assert.Equal("Agent_GENIE.Show()", Find(main.MdiChildren.Single(Function(c) c.Text = "Script"), "TextBox1").Text)
            ' Opening a recent file moves it to the front: {older, ats} becomes {ats, older}.
            Assert.Equal({ats, older}, CType(Settings("RecentFiles"), StringCollection).Cast(Of String)().ToArray())
            Quit(main)
        End Using
        ' The files are deleted after the Using block, so the settings have already been restored.
        File.Delete(older) : File.Delete(ats)
    End Sub
End Class
