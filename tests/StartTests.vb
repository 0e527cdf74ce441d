Imports System.Collections.Specialized
Imports System.Configuration
Imports System.IO
Imports System.Reflection
Imports MicrosoftActorPropertiesViewer
Imports Xunit

' The start: the main window as the program joins it (My.Forms.Actor_Toolkit), its Load, its children and the welcome window.
Public Class StartTests
    Private Shared ReadOnly Asm As Assembly = GetType(Actor_Toolkit).Assembly
    Private Shared ReadOnly Settings As ApplicationSettingsBase = CType(Asm.GetType("MicrosoftActorPropertiesViewer.My.MySettings").GetProperty("Default", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ApplicationSettingsBase)
    Private Shared ReadOnly RecoveryFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "SELNENEX", "Recovery", "scriptform_autosave.txt")

    ' Starts the program's main form; a left-over autosave would stop the start with its restore question.
    Private Shared Function Start() As Actor_Toolkit
        File.Delete(RecoveryFile)
        Dim forms = Asm.GetType("MicrosoftActorPropertiesViewer.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Dim main = CType(forms.GetType().GetProperty("Actor_Toolkit").GetValue(forms), Actor_Toolkit)
        main.Show()
        Return main
    End Function

    Private Shared Function Welcome() As StartupWindow
        Return Application.OpenForms.OfType(Of StartupWindow)().SingleOrDefault()
    End Function

    Private Shared Sub Quit(main As Actor_Toolkit)
        Welcome()?.Close()
        main.Close()
        File.Delete(RecoveryFile)
    End Sub

    <Fact>
    Public Sub StartOpensTheChildrenAndTheWelcomeUntilItIsTurnedOff()
        Settings("EnableWelcomeWindow") = True
        Dim main = Start()
        Assert.True(main.IsMdiContainer)
        Assert.Equal({"Main (Actor)", "Main (Agent)", "Script"}, main.MdiChildren.Select(Function(c) c.Text).OrderBy(Function(t) t).ToArray())
        Assert.Contains("Properties Viewer             1", CType(main.Controls("lstTools"), ListBox).Items.Cast(Of String)())
        Assert.True(main.Controls("FrontierRgnwndControl1").Visible)
        CType(Welcome().Controls.Find("CheckBox1", True)(0), CheckBox).Checked = True
        Quit(main)

        main = Start()
        Assert.Equal(3, main.MdiChildren.Length)
        Assert.Null(Welcome())
        Quit(main)
        Settings("EnableWelcomeWindow") = True
        Settings.Save()
    End Sub

    <Fact>
    Public Sub RecentScriptOpensInTheScriptWindowAndMovesToTheTop()
        Dim older = Path.GetTempFileName(), ats = Path.Combine(Path.GetTempPath(), "StartTests.ats")
        File.WriteAllText(ats, "Agent_GENIE.Show()")
        Settings("RecentFiles") = New StringCollection From {older, ats}
        Settings("EnableWelcomeWindow") = True
        Dim main = Start()
        CType(Welcome().Controls.Find("TabControl1", True)(0), TabControl).SelectedIndex = 1
        Dim recent = CType(Welcome().Controls.Find("RecentListView", True)(0), ListView)
        recent.Items(1).Selected = True
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(recent, {EventArgs.Empty})
        Assert.Equal("Agent_GENIE.Show()", main.MdiChildren.Single(Function(c) c.Text = "Script").Controls.Find("TextBox1", True)(0).Text)
        Assert.Equal({ats, older}, CType(Settings("RecentFiles"), StringCollection).Cast(Of String)().ToArray())
        Quit(main)
        Settings("RecentFiles") = New StringCollection
        Settings.Save()
        File.Delete(older) : File.Delete(ats)
    End Sub
End Class
