' Shared by the test classes: the script window's recovery file, the main form started as the program starts it,
' its close, finding and driving controls, answering Mono's dialogs, and the program's settings.
Public Module TestSupport
    Public Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private ReadOnly Asm As Assembly = GetType(Actor_Toolkit).Assembly
    Public ReadOnly Settings As ApplicationSettingsBase = CType(Asm.GetType("MicrosoftActorPropertiesViewer.My.MySettings").GetProperty("Default", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ApplicationSettingsBase)
    ' ScriptForm writes it when it closes; while it holds text, the next ScriptForm's Load asks (modally) to restore it.
    Public ReadOnly RecoveryFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "SELNENEX", "Recovery", "scriptform_autosave.txt")

    Public Sub DeleteRecoveryFile()
        If File.Exists(RecoveryFile) Then File.Delete(RecoveryFile)
    End Sub

    ' The program's main form (My.Forms.Actor_Toolkit) shown as at start.
    Public Function Start() As Actor_Toolkit
        DeleteRecoveryFile()
        Dim forms = Asm.GetType("MicrosoftActorPropertiesViewer.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Dim main = CType(forms.GetType().GetProperty("Actor_Toolkit").GetValue(forms), Actor_Toolkit)
        main.Show()
        Return main
    End Function

    ' Closes it with its welcome and background windows, and the recovery file its script window leaves.
    Public Sub Quit(main As Actor_Toolkit)
        For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) TypeOf x Is StartupWindow OrElse TypeOf x Is BackgroundWindow).ToArray()
            f.Close()
        Next
        main.Close()
        DeleteRecoveryFile()
    End Sub

    ' The named control of root's own form (not of an MDI child inside it).
    Public Function Find(root As Control, name As String) As Control
        Return root.Controls.Find(name, True).First(Function(c) c.FindForm() Is root)
    End Function
    Public Sub Raise(c As Control, handler As String, Optional e As EventArgs = Nothing)
        GetType(Control).GetMethod(handler, Hidden).Invoke(c, {If(e, EventArgs.Empty)})
    End Sub
    Public Sub Click(c As Control)
        Raise(c, "OnClick")
    End Sub
    Public Sub Click(root As Control, button As String)
        CType(Find(root, button), Button).PerformClick()
    End Sub
    ' A menu item or toolbar button of the main form.
    Public Sub Menu(main As Actor_Toolkit, name As String)
        CType(GetType(Actor_Toolkit).GetField("_" & name, Hidden).GetValue(main), ToolStripItem).PerformClick()
    End Sub
    Public Sub OpenTool(main As Actor_Toolkit, entry As String, Optional viaEnter As Boolean = False)
        Dim tools = CType(main.Controls("lstTools"), ListBox)
        tools.SelectedItem = entry
        If viaEnter Then Raise(tools, "OnKeyDown", New KeyEventArgs(Keys.Enter)) Else Raise(tools, "OnDoubleClick")
    End Sub

    ' Pumps the program's messages until done() or the time is up.
    Public Sub Pump(done As Func(Of Boolean), Optional ms As Integer = 20000)
        Dim t = Environment.TickCount
        While Not done() AndAlso Environment.TickCount - t < ms
            Application.DoEvents() : Threading.Thread.Sleep(10)
        End While
    End Sub

    ' Answers the next dialog (Mono's) as a user would: a file dialog gets the file typed and Open/Save (Cancel for Nothing),
    ' any other dialog OK.
    Public Sub Answer(file As String)
        Dim h As EventHandler = Nothing
        h = Sub(s, e)
                Dim dlg = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "DialogForm")
                If dlg Is Nothing Then Return
                RemoveHandler Application.Idle, h
                Dim owner = dlg.GetType().GetField("owner", Hidden).GetValue(dlg)
                Dim part = Function(n As String) CType(GetType(FileDialog).GetField(n, Hidden).GetValue(owner), Control)
                If TypeOf owner IsNot FileDialog Then
                    CType(GetType(ColorDialog).GetField("okButton", Hidden).GetValue(owner), Button).PerformClick()
                ElseIf file Is Nothing Then
                    CType(part("cancelButton"), Button).PerformClick()
                Else
                    part("fileNameComboBox").Text = file
                    CType(part("openSaveButton"), Button).PerformClick()
                End If
            End Sub
        AddHandler Application.Idle, h
    End Sub

    ' Answers the next message box with OK; the function gives its "caption: text" once it came, else Nothing.
    Public Function AnswerMessage() As Func(Of String)
        ' A timer, not Application.Idle: Mono raises no Idle inside a message box that a timer's tick opened.
        Dim seen As String = Nothing
        Dim t As New Timer() With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                               If box Is Nothing Then Return
                               t.Dispose()
                               seen = box.Text & ": " & CStr(box.GetType().GetField("msgbox_text", Hidden).GetValue(box))
                               box.DialogResult = DialogResult.OK
                           End Sub
        t.Start()
        Return Function() seen
    End Function

    ' Using KeepSettings(): every setting is put back (and saved) at the end, also lists the program changes in place.
    Public Function KeepSettings() As IDisposable
        Return New SettingsKept()
    End Function
    Private Class SettingsKept
        Implements IDisposable
        Private ReadOnly _values As New Dictionary(Of String, Object)
        Sub New()
            For Each p As SettingsProperty In Settings.Properties
                Dim v = Settings(p.Name)
                If TypeOf v Is StringCollection Then v = CType(v, StringCollection).Cast(Of String)().ToArray()
                _values(p.Name) = v
            Next
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            For Each kv In _values
                If TypeOf kv.Value Is String() Then
                    Dim list As New StringCollection
                    list.AddRange(CType(kv.Value, String()))
                    Settings(kv.Key) = list
                Else
                    Settings(kv.Key) = kv.Value
                End If
            Next
            Settings.Save()
        End Sub
    End Class
End Module
