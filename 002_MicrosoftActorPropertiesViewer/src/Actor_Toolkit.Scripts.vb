' Handles scripts and windows for the main MDI form, which is a partial class. Menu and toolbar
' handlers open child forms or reuse existing ones, send commands to the active child's actor
' control, and load, save and play the script text held in _scriptForm.TextBox1. The save, load
' and reset paths share two fields. _currentScriptPath decides whether Save writes directly or
' first asks for a name, and _scriptDirty decides whether loading offers to save first. Play
' buttons hand the text to _runner. PlayScriptHybrid runs agent lines one at a time on
' Form3Agent.Instance and batches stage lines into chunks that _parser and _engine play to
' completion. An HKCU file association and the command-line scan let a double-clicked .ats file be
' played or opened for editing at startup.
Option Explicit On
Imports System
Imports System.IO

Imports System.Windows.Forms.DrawItemEventArgs
Imports System.Drawing
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Environment
Imports Microsoft.Win32
Imports MicrosoftActorPropertiesViewer.Rgnwnd
Imports MicrosoftActorPropertiesViewer.ImageCache
Imports MicrosoftActorPropertiesViewer.BuiltIn.CustomAndMore.Parsers
Imports MicrosoftActorPropertiesViewer.Parsers.Setters
Imports MicrosoftActorPropertiesViewer.BuiltIn
Imports FrontierUtopia.FrontierActorControl
Partial Public Class Actor_Toolkit
    Inherits System.Windows.Forms.Form

    ' ===== Window state =====

    ' ===== Script infra =====
    Private _currentScriptPath As String
    ''' <summary>
    ''' Cleared after every load, successful save and reset. When it is True, LoadScriptAts offers
    ''' to save before another file replaces the editor text.
    ''' </summary>
    Private _scriptDirty As Boolean
    ''' <summary>
    ''' Shared by the Play and Stop handlers. RunHybrid gets the stage, the agent window and the
    ''' whole editor text, and Stop is always called with its own errors ignored.
    ''' </summary>
    Private _runner As ScriptRunner
    ''' <summary>
    ''' Kept between calls so ShowFindReplace reuses one Find &amp; Replace child and builds a new
    ''' one only after the old one is disposed.
    ''' </summary>
    Private _findDlg As FindReplaceForm

    ''' <summary>
    ''' The Properties menu item makes this control's PropertySheet visible.
    ''' </summary>
    Friend WithEvents FrontierActorControl12 As FrontierUtopia.FrontierActorControl
    Friend WithEvents FrontierRgnwndControl1 As FrontierUtopia.FrontierRgnwndControl
    Friend WithEvents FrontierLabelControl1 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierCircleButtonControl1 As FrontierUtopia.FrontierCircleButtonControl
    Friend WithEvents FrontierLabelControl2 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierLabelControl3 As FrontierUtopia.FrontierLabelControl
    Friend WithEvents FrontierRgnwndControl2 As FrontierUtopia.FrontierRgnwndControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Acts once: its Tick handler shows a notification, then stops and disposes the timer.
    ''' </summary>
    Friend WithEvents RgnwndTimer As System.Windows.Forms.Timer


    ''' <summary>
    ''' Pastes only when a text box has focus and accepts edits; a missing or read-only target is
    ''' ignored.
    ''' </summary>
    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim tb = GetFocusedTextBoxBase()
        If tb IsNot Nothing AndAlso Not tb.ReadOnly Then tb.Paste()
    End Sub

    ''' <summary>
    ''' Keeps at most one child of each type T. An existing MDI child of that type is activated and
    ''' the method returns; otherwise a new T is made, parented here, given the stage if it can take
    ''' it, and shown. For example, calling this twice for Form2 activates the first Form2 instead
    ''' of opening a second.
    ''' </summary>
    Public Sub OpenChildForm(Of T As {Form, New})()
        For Each openForm As Form In Me.MdiChildren

            If TypeOf openForm Is T Then
                openForm.Activate()
                Exit Sub
            End If
        Next

        ' Create the child form
        Dim childForm As New T()
        childForm.MdiParent = Me

        ' Inject the stage if method exists
        Try
            ' GetMethod with a type array finds only a public method with exactly one ActorStage
            ' parameter. Forms without one skip the injection, and any error from the lookup or
            ' the call is swallowed so the form still opens.
            Dim attachToStageMethod = childForm.GetType().GetMethod("AttachStage", New Type() {GetType(ActorStage)})
            If attachToStageMethod IsNot Nothing Then
                attachToStageMethod.Invoke(childForm, New Object() {_stage})
            End If
        Catch
        End Try

        ' Show comes after MdiParent and the stage injection, so the child's Load event already
        ' sees both.
        childForm.Show()
    End Sub


    Private Sub lstTools_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstTools.SelectedIndexChanged
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        About.Show()
    End Sub

    Private Sub PropertiesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PropertiesToolStripMenuItem.Click
        FrontierActorControl12.PropertySheet.Visible = True
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' Opens the project home page in the default handler; a failure to launch it is ignored.
        Try : System.Diagnostics.Process.Start("https://toolkit-home.example") : Catch : End Try
    End Sub

    Private Sub FrontierCircleButtonControl1_Click(sender As Object, e As EventArgs) Handles FrontierCircleButtonControl1.Click
        ' Hides the region window, its three labels and this button together, closing the whole
        ' notice group.
        FrontierRgnwndControl1.Visible = False
        FrontierLabelControl1.Hide()
        FrontierLabelControl2.Hide()
        FrontierLabelControl3.Hide()
        FrontierCircleButtonControl1.Hide()
    End Sub


    ''' <summary>
    ''' Shows the guide panel. rnd.Next(2) + 1 yields 1 or 2, so action 5 plays on roughly half of
    ''' the clicks.
    ''' </summary>
    Private Sub FrontierActorControl2_Click(sender As Object, e As EventArgs) Handles FrontierActorControl1.Click
        Panel2.Show()
        Dim rnd As New Random()
        Dim randomInt As Integer = rnd.Next(2) + 1
        If randomInt = 1 Then
            FrontierActorControl1.PlayAction(5)
        End If

    End Sub

    Private Sub FrontierBigOfficeButtonControl1_Click(sender As Object, e As EventArgs) Handles FrontierBigOfficeButtonControl1.Click
        FrontierActorControl1.PlayAction(10)
        Panel2.Hide()

    End Sub

    ''' <summary>
    ''' LoadScriptAts returns without a dialog if the script window is gone; the guide panel is
    ''' hidden either way.
    ''' </summary>
    Private Sub FrontierOfficeButtonControl1_Click(sender As Object, e As EventArgs) Handles FrontierOfficeButtonControl1.Click
        LoadScriptAts()
        Panel2.Hide()

    End Sub

    Private Sub FrontierOfficeButtonControl2_Click(sender As Object, e As EventArgs) Handles FrontierOfficeButtonControl2.Click
        ' Goes through OpenChildForm, so an open Form2 child is activated rather than duplicated.
        OpenChildForm(Of Form2)()
        Panel2.Hide()
    End Sub

    Private Sub FrontierOfficeButtonControl4_Click(sender As Object, e As EventArgs) Handles FrontierOfficeButtonControl4.Click
        PickMeForm.Show()
    End Sub

    Private Sub FrontierOfficeButtonControl3_Click(sender As Object, e As EventArgs) Handles FrontierOfficeButtonControl3.Click
        Panel2.Hide()
        Try : System.Diagnostics.Process.Start("https://wiki.toolkit-home.example/wiki/Actor_Toolkit") : Catch : End Try
        ' Each launch is wrapped in its own Try, so the spoken notice runs even when the browser
        ' could not be started.
        FrontierActorControl1.Speak("Please check the Zenderel page for update information as a website is being created. If you are on the beta, please check for an update as soon as possible.")
    End Sub

    Private Sub FrontierOfficeButtonControl4_Load(sender As Object, e As EventArgs) Handles FrontierOfficeButtonControl4.Load

    End Sub

    Private Sub FrontierOfficeButtonControl5_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs)
        StopSpeakingActiveChild()
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        StopThenAnimateActiveChild()
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        StopActiveChild()
    End Sub

    ''' <summary>
    ''' The active-child helpers below share one path. With no active MDI child, or no actor control
    ''' in it, they end quietly. A FrontierActorControl is called directly. Any other control gets
    ''' the call through reflection by method name.
    ''' </summary>
    Private Sub StopSpeakingActiveChild()
        Dim child = ActiveMdiChild
        If child Is Nothing Then Return

        Dim ctrl = ActiveChildActorControl(child)
        If ctrl Is Nothing Then Exit Sub

        Dim actor = TryCast(ctrl, FrontierUtopia.FrontierActorControl)
        If actor IsNot Nothing Then
            actor.StopSpeaking()
            Return
        End If

        InvokeNoArgIfExists(ctrl, "StopSpeaking")
    End Sub

    ''' <summary>
    ''' Stops playback and then plays action 1. For a typed actor only PlayAction's errors are
    ''' swallowed. Other controls are searched by reflection for a one-parameter method named
    ''' Action.
    ''' </summary>
    Private Sub StopThenIdle()
        Dim child = ActiveMdiChild
        If child Is Nothing Then Return

        Dim ctrl = ActiveChildActorControl(child)
        If ctrl Is Nothing Then Exit Sub

        Dim actor = TryCast(ctrl, FrontierUtopia.FrontierActorControl)
        If actor IsNot Nothing Then
            actor.StopPlayback()
            ' An exception from StopPlayback on the line above still reaches the caller; only the
            ' action call is guarded.
            Try : actor.PlayAction(1) : Catch : End Try
            Exit Sub
        End If

        ' StopPlayback is invoked only if it exists as a public parameterless method. Action(1)
        ' follows through InvokeAction1IfExists, which swallows every error.
        InvokeNoArgIfExists(ctrl, "StopPlayback")
        InvokeAction1IfExists(ctrl)
    End Sub

    ''' <summary>
    ''' Stops the current playback and then calls Animate on the same control. The fallback invokes
    ''' each method only when it exists as a public parameterless method.
    ''' </summary>
    Private Sub StopThenAnimateActiveChild()
        Dim child = ActiveMdiChild
        If child Is Nothing Then Return

        Dim ctrl = ActiveChildActorControl(child)
        If ctrl Is Nothing Then Exit Sub

        Dim actor = TryCast(ctrl, FrontierUtopia.FrontierActorControl)
        If actor IsNot Nothing Then
            actor.StopPlayback()
            actor.Animate()
            Exit Sub
        End If

        InvokeNoArgIfExists(ctrl, "StopPlayback")
        InvokeNoArgIfExists(ctrl, "Animate")
    End Sub

    Private Sub StopActiveChild()

        Dim child = ActiveMdiChild
        If child Is Nothing Then Return

        Dim ctrl = ActiveChildActorControl(child)
        If ctrl Is Nothing Then Exit Sub

        Dim actor = TryCast(ctrl, FrontierUtopia.FrontierActorControl)
        If actor IsNot Nothing Then
            actor.StopPlayback()
            Exit Sub
        End If

        ' Not a FrontierActorControl? Try cheap fallback.
        InvokeNoArgIfExists(ctrl, "StopPlayback")
    End Sub

    ''' <summary>
    ''' Looks up a public instance method by its exact, case-sensitive name and calls it only when
    ''' it has no parameters. If the type has several public overloads of that name, GetMethod
    ''' raises AmbiguousMatchException to the caller. Errors inside the invoked method reach the
    ''' caller wrapped in TargetInvocationException.
    ''' </summary>
    Private Shared Sub InvokeNoArgIfExists(target As Object, methodName As String)
        Dim m = target.GetType().GetMethod(methodName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public)
        If m IsNot Nothing AndAlso m.GetParameters().Length = 0 Then
            m.Invoke(target, Nothing)
        End If
    End Sub

    ' Main (Actor) keeps its actors in stage slots, so its active slot's actor is the child's actor.
    Private Shared Function ActiveChildActorControl(child As Form) As Control
        ' Form3 picks its own current actor, and an error from that call yields Nothing. Any other
        ' child is searched for a control named FrontierActorControl1, matched without regard to
        ' case.
        If TypeOf child Is Form3 Then
            Try : Return CType(child, Form3).GetCurrentActorControl() : Catch : Return Nothing : End Try
        End If
        Return FindControlRecursive(child, "FrontierActorControl1")
    End Function

    ''' <summary>
    ''' Searches depth first, testing each control before its descendants, and the first hit in
    ''' Controls order wins. A match nested under an earlier sibling therefore beats a later
    ''' top-level match. Returns Nothing when no name matches.
    ''' </summary>
    Private Shared Function FindControlRecursive(root As Control, controlName As String) As Control
        For Each c As Control In root.Controls
            If String.Equals(c.Name, controlName, StringComparison.OrdinalIgnoreCase) Then
                Return c
            End If
            Dim nested = FindControlRecursive(c, controlName)
            If nested IsNot Nothing Then Return nested
        Next
        Return Nothing
    End Function
    Private Sub InvokeAction1IfExists(target As Object)
        ' Calls target.Action(1) wherever possible. No exceptions if unavailable.
        If target Is Nothing Then Exit Sub
        Try
            Dim t = target.GetType()
            Dim m As Reflection.MethodInfo = Nothing

            ' Prefer a method named "Action" that takes exactly one parameter.
            Dim candidates = t.GetMethods(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
            ' Considers public and non-public instance methods and takes the first one named
            ' Action (in any case) with exactly one parameter. GetMethods has no fixed order, so
            ' with several such methods the pick is not guaranteed.
            For Each cand In candidates
                If String.Equals(cand.Name, "Action", StringComparison.OrdinalIgnoreCase) Then
                    Dim ps = cand.GetParameters()
                    If ps IsNot Nothing AndAlso ps.Length = 1 Then
                        m = cand
                        Exit For
                    End If
                End If
            Next
            If m Is Nothing Then Exit Sub

            ' The value 1 is fitted to the parameter type. For an enum, ToObject gives the value
            ' whose underlying number is 1. Otherwise ChangeType converts, giving 1.0 for Double
            ' or "1" for String. A type with no conversion throws, and the Catch below absorbs it.
            Dim pType = m.GetParameters()(0).ParameterType
            Dim arg As Object
            If pType.IsEnum Then
                ' Enum: just provide enum value 1.
                arg = [Enum].ToObject(pType, 1)
            Else
                ' Int or other numeric type fallback.
                arg = Convert.ChangeType(1, pType, Globalization.CultureInfo.InvariantCulture)
            End If

            m.Invoke(target, New Object() {arg})
        Catch
            ' Swallow exceptions so UI doesn't hiccup.
        End Try
    End Sub

    ''' <summary>
    ''' Reuses the default Form2 instance. It is parented here if it is not already, shown if
    ''' hidden, brought forward, and then asked to open and load a file.
    ''' </summary>
    Private Sub InPropertiesViewerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InPropertiesViewerToolStripMenuItem.Click
        If (Form2.IsDisposed) Then Form2.Dispose()
        If (Form2.MdiParent Is Nothing OrElse Not ReferenceEquals(Form2.MdiParent, Me)) Then
            Form2.MdiParent = Me
        End If

        If (Not Form2.Visible) Then Form2.Show()
        Form2.BringToFront()
        Form2.Activate()

        Form2.OpenAndLoadAct()
    End Sub

    ''' <summary>
    ''' Same sequence as the handler above, but for the default Form1 instance and its own open
    ''' action.
    ''' </summary>
    Private Sub InDecompilerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InDecompilerToolStripMenuItem.Click
        If (Form1.IsDisposed) Then Form1.Dispose()
        If (Form1.MdiParent Is Nothing OrElse Not ReferenceEquals(Form1.MdiParent, Me)) Then
            Form1.MdiParent = Me
        End If

        If (Not Form1.Visible) Then Form1.Show()
        Form1.BringToFront()
        Form1.Activate()

        Form1.OpenAndDecompileAct()
    End Sub

    ''' <summary>
    ''' With On Error Resume Next, a failing statement is skipped and the next one still runs.
    ''' Panel3 and action 20 therefore still happen if StopPlayback throws.
    ''' </summary>
    Private Sub FrontierPodiumControl1_Click(sender As Object, e As EventArgs) Handles FrontierPodiumControl1.Click
        On Error Resume Next
        FrontierActorControl1.StopPlayback()
        Panel3.Show()
        FrontierActorControl1.PlayAction(20)
    End Sub

    ''' <summary>
    ''' Hides the guide panel, actor, podium and Panel3 together. The Stop handlers show the actor,
    ''' Panel4 and the podium again, but not Panel3.
    ''' </summary>
    Private Sub FrontierCircleButtonControl2_Click(sender As Object, e As EventArgs) Handles FrontierCircleButtonControl2.Click
        Panel4.Visible = False
        FrontierActorControl1.Visible = False
        FrontierPodiumControl1.Visible = False
        Panel3.Visible = False
    End Sub

    Private Sub FrontierCircleButtonControl3_Click(sender As Object, e As EventArgs) Handles FrontierCircleButtonControl3.Click
        Panel3.Hide()
        FrontierActorControl1.StopPlayback()
        FrontierActorControl1.PlayAction(10)
    End Sub

    ''' <summary>
    ''' Each click creates a new topmost PetForm, so several can be open at once; any error while
    ''' creating or showing it is ignored.
    ''' </summary>
    Private Sub AsPetToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AsPetToolStripMenuItem.Click
        Try
            Dim f As New PetForm With {
                .ShowInTaskbar = True,
                .TopMost = True
                }

            f.Show()
            f.BringToFront()
            f.Activate()

        Catch
        End Try
    End Sub

    Private Sub ToolStripButton2_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        StopThenIdle()
    End Sub

    ''' <summary>
    ''' Passes the whole editor text to _runner with the stage and the agent window. On success, the
    ''' guide UI is hidden only when the HideGuideWhenScripting setting is on. On any exception,
    ''' including a missing script window, the runner is stopped, the message is shown, and the
    ''' guide returns with action 9 and a spoken notice.
    ''' </summary>
    Private Sub BtnPlayScript_Click(sender As Object, e As EventArgs)
        Try
            _runner.RunHybrid(_stage, Form3Agent.Instance, _scriptForm.TextBox1.Text)
            If My.Settings.HideGuideWhenScripting = True Then
                Panel4.Visible = False
                Panel4.Hide()
                Panel2.Hide()
                FrontierPodiumControl1.Visible = False
            End If
        Catch ex As Exception
            Try
                _runner.Stop()
            Catch
            End Try

            MessageBox.Show(Me, ex.Message, "Script error")
            Panel4.Visible = True
            FrontierPodiumControl1.Visible = True
            FrontierActorControl1.PlayAction(9)
            FrontierActorControl1.Speak("Whoops! A script error has occurred!")
        End Try
    End Sub

    ' - Treat "Agent_XXX" as Agent window lines.
    ' - Treat "Prop_XXX" as Stage/Prop lines (leave intact so the parser can map Prop_* via AliasStage).
    ' - Treat "Actor_XXX" as Stage/Actor lines (we strip prefix because the parser does not handle Actor_).
    Private Sub PlayScriptHybrid(scriptText As String)
        ' The stage is cleared through HideAllNoRecord before any line of the script runs.
        _stage.HideAllNoRecord()

        Dim actorBuffer As New System.Text.StringBuilder()

        ' Splitting on CRLF and LF, with empty entries removed, drops blank lines. Lines holding
        ' only whitespace are skipped by the trim check below.
        Dim lines = scriptText.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        For Each raw In lines
            Dim trimmed = raw.Trim()
            If trimmed.Length = 0 Then Continue For

            ' Prefix tests ignore case, so "agent_x" counts as an agent line. Example: "  Actor_X
            ' y" trims to "Actor_X y", is treated as a stage line, and is buffered as "X y".
            Dim isAgent As Boolean = trimmed.StartsWith("Agent_", StringComparison.OrdinalIgnoreCase)
            Dim isStage As Boolean = trimmed.StartsWith("Actor_", StringComparison.OrdinalIgnoreCase) _
                             OrElse trimmed.StartsWith("Prop_", StringComparison.OrdinalIgnoreCase)

            If isAgent Then
                ' Flush any pending stage commands first to preserve order
                FlushActorChunk(actorBuffer)

                ' Strip "Agent_" and pass to agent command
                Dim agentLine = trimmed.Substring(6).TrimStart()
                ' A missing or disposed agent window, or a line the agent rejects, ends the whole
                ' run with an exception. Stage lines buffered before it have already played; later
                ' lines never run.
                Dim agent As Form3Agent = Form3Agent.Instance
                If agent Is Nothing OrElse agent.IsDisposed Then
                    Throw New Exception("Agent window is not open.")
                End If
                ' Execute with wait so dialogs complete before subsequent actor lines
                If Not agent.TryExecuteScriptLineWait(agentLine) Then
                    Throw New Exception("Unrecognized Agent line: " & trimmed)
                End If
            ElseIf isStage Then
                ' Keep Prop_* intact for the parser; strip Actor_* prefix as parser does not accept it.
                Dim stageLine = trimmed
                ' Only the Actor_ prefix is removed; Prop_ lines reach the buffer unchanged.
                If stageLine.StartsWith("Actor_", StringComparison.OrdinalIgnoreCase) Then
                    stageLine = stageLine.Substring(6).TrimStart()
                End If
                ' Consecutive stage lines pile up here and are parsed and played as one program at
                ' the next flush.
                actorBuffer.AppendLine(stageLine)
            Else
                ' Prefer Agent-style lines again for control lines; fallback to Stage/Actor parser.
                ' Pending stage lines are flushed first, so they play before an agent runs this line.
                Dim agent As Form3Agent = Form3Agent.Instance
                FlushActorChunk(actorBuffer)
                ' The buffer was just flushed, so a line that falls back to the stage starts a new
                ' chunk. For example, two unprefixed stage lines in a row play as two separate
                ' programs.
                If agent Is Nothing OrElse agent.IsDisposed OrElse Not agent.TryExecuteScriptLineWait(trimmed) Then
                    actorBuffer.AppendLine(trimmed)
                End If
            End If
        Next

        ' Play any remaining Actor chunk
        FlushActorChunk(actorBuffer)
    End Sub

    ''' <summary>
    ''' An empty buffer does nothing. Otherwise the text is taken and the buffer cleared before
    ''' parsing, so a parse error still leaves it empty. The parsed program is then loaded into
    ''' _engine and played, and this call blocks until IsPlaying turns False.
    ''' </summary>
    Private Sub FlushActorChunk(actorBuffer As System.Text.StringBuilder)
        If actorBuffer.Length = 0 Then Exit Sub
        Dim chunk = actorBuffer.ToString()
        actorBuffer.Clear()

        Dim program = _parser.Parse(chunk)
        _engine.Load(program)
        _engine.Play()

        ' Block until the engine finishes so speak/gesture/move complete properly.
        While _engine.IsPlaying
            ' DoEvents lets pending UI events, Stop handlers included, run during the wait; the 1
            ' ms sleep keeps the loop from spinning at full speed.
            Application.DoEvents()
            Threading.Thread.Sleep(1)
        End While
    End Sub

    ''' <summary>
    ''' Stops the runner, ignoring its errors, then shows the actor, both guide panels and the
    ''' podium that a run may have hidden.
    ''' </summary>
    Private Sub BtnStopScript_Click(sender As Object, e As EventArgs)
        Try : _runner.Stop() : Catch : End Try
        FrontierActorControl1.Show()
        Panel4.Show()
        Panel2.Show()
        FrontierPodiumControl1.Visible = True
    End Sub

    ''' <summary>
    ''' Like SaveScriptAsAts, this makes the chosen file the script's path, so a later Save writes
    ''' there. File errors are not caught here.
    ''' </summary>
    Private Sub SaveScriptAts()
        If _scriptForm Is Nothing OrElse _scriptForm.IsDisposed Then Return

        Using dlg As New SaveFileDialog()
            dlg.Filter = "Actor Toolkit Script (*.ATS)|*.ats|All Files (*.*)|*.*"
            dlg.DefaultExt = "ats"
            dlg.AddExtension = True
            ' Cancelling leaves the path and dirty flag as they were. On OK, File.WriteAllText
            ' with Encoding.UTF8 writes the text with a UTF-8 byte-order mark.
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return

            Dim content As String = _scriptForm.TextBox1.Text
            File.WriteAllText(dlg.FileName, content, System.Text.Encoding.UTF8)
            _currentScriptPath = dlg.FileName
            _scriptDirty = False
            AddRecentFile(dlg.FileName)
        End Using
    End Sub

    ''' <summary>
    ''' The menu's Save As goes through SaveScriptAts, whose dialog is not pre-filled from the
    ''' current path, unlike SaveScriptAsAts.
    ''' </summary>
    Private Sub SaveAsToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles SaveAsToolStripMenuItem.Click
        SaveScriptAts()
    End Sub

    Private Sub LoadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadToolStripMenuItem.Click
        LoadScriptAts()
    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        LoadScriptAts()
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        ' Writes straight to the current path when one is set; otherwise asks for a file name
        ' first.
        SaveScript()
    End Sub

    ' Call this once (e.g., from a button or a debug menu). This only touches HKCU.
    Public Sub RegisterAtsFileAssociation()
        ' The path to your EXE
        Dim exePath As String = Application.ExecutablePath
        ' The icon is expected next to the executable as ATS.ico, and its path is stored in quotes
        ' for the DefaultIcon value.
        Dim iconPath As String = Path.Combine(Application.StartupPath, "ATS.ico")

        ' Associate .ats with SELNENEX.ATS.Script
        Registry.CurrentUser.CreateSubKey("Software\Classes\.ats").SetValue("", "SELNENEX.ATS.Script")

        ' Register friendly type name
        Using key = Registry.CurrentUser.CreateSubKey("Software\Classes\SELNENEX.ATS.Script")
            key.SetValue("", "SELNENEX Actor Toolkit Script")
        End Using

        ' DefaultIcon value as REG_SZ quoted path
        Registry.CurrentUser.CreateSubKey("Software\Classes\SELNENEX.ATS.Script\DefaultIcon").
            SetValue("", """" & iconPath & """")

        ' Open (play) verb
        Registry.CurrentUser.CreateSubKey("Software\Classes\SELNENEX.ATS.Script\shell\open").
            SetValue("", "Play")
        ' The open verb passes the file as a quoted "%1", so a double-click starts the program
        ' with the path as an argument. TryAutoOpenAndPlayFromArgs then plays it.
        Registry.CurrentUser.CreateSubKey("Software\Classes\SELNENEX.ATS.Script\shell\open\command").
            SetValue("", """" & exePath & """ ""%1""")

        ' Edit verb
        Registry.CurrentUser.CreateSubKey("Software\Classes\SELNENEX.ATS.Script\shell\edit").
            SetValue("", "Edit")
        ' The edit verb puts /edit before the path, which TryAutoOpenAndPlayFromArgs reads to open
        ' the script for editing instead of playing it.
        Registry.CurrentUser.CreateSubKey("Software\Classes\SELNENEX.ATS.Script\shell\edit\command").
            SetValue("", """" & exePath & """ /edit ""%1""")

        MessageBox.Show("ATS file association registered.")
    End Sub

    Private Sub TryAutoOpenAndPlayFromArgs()
        Try
            Dim args = System.Environment.GetCommandLineArgs()
            ' args(0) is the executable path, so fewer than two entries means no file or flag was
            ' passed.
            If args Is Nothing OrElse args.Length < 2 Then Exit Sub

            Dim openForEdit As Boolean = False
            Dim atsPath As String = Nothing

            ' Scan args 1..N for flags and the last existing file
            For i As Integer = 1 To args.Length - 1
                ' Order does not matter: "/edit" anywhere turns on edit mode, and among the
                ' arguments that name existing files the last one wins. For example, {exe,
                ' "/edit", "a.ats"} opens a.ats for editing.
                If String.Equals(args(i), "/edit", StringComparison.OrdinalIgnoreCase) Then
                    openForEdit = True
                ElseIf IO.File.Exists(args(i)) Then
                    atsPath = args(i)
                End If
            Next

            If String.IsNullOrWhiteSpace(atsPath) Then Exit Sub
            ' Only names ending in .ats (in any case) go on; the scan above has already confirmed
            ' that the file exists.
            If Not atsPath.EndsWith(".ATS", StringComparison.OrdinalIgnoreCase) Then Exit Sub

            ' Load file into the script editor (and sync state)
            ' If the script window does not exist yet, this throws. The outer Catch then ends the
            ' method quietly.
            OpenRecentScript(atsPath)

            If openForEdit Then
                ' Show the Actor Stage window (this form) and bring Script into front
                Me.WindowState = FormWindowState.Normal
                Me.Show()
                Me.BringToFront()
                Me.Activate()

                'Force the Script window to be visible, too.
                _scriptForm.BringToFront()
                _scriptForm.Activate()
            Else
                ' Auto-run: minimize UI and play (mirror the Play button)
                Me.WindowState = FormWindowState.Minimized
                ' Playback goes through the Play button handler, so script errors show its message
                ' box and guide recovery rather than reaching the Catch below.
                BtnPlayScript_Click(Me, EventArgs.Empty)
            End If
        Catch
            ' Keep startup robust
        End Try
    End Sub

    ''' <summary>
    ''' Shows a notification child of this form at (190, 1), passing 2200 as given. Stopping and
    ''' disposing the timer makes sure the notice appears only once.
    ''' </summary>
    Private Sub RgnwndTimer_Tick(sender As Object, e As EventArgs) Handles RgnwndTimer.Tick
        Dim NewForm As New RgnwndPropViewNoti

        ' Show the form (ShowInMdiParent already sets Visible = True)
        NewForm.ShowInMdiParent(Me, New Point(190, 1), 2200)
        NewForm.BringToFront()
        RgnwndTimer.Stop()
        RgnwndTimer.Dispose()

    End Sub

    ''' <summary>
    ''' The one write path shared by Save and Save As. It returns False without writing if the
    ''' script window is gone. On success it updates the current path, clears the dirty flag and
    ''' moves the file to the top of the recent list. Write errors show a message box, return False
    ''' and leave the previous path in place.
    ''' </summary>
    Private Function SaveScriptTo(filePath As String) As Boolean
        Try
            If _scriptForm Is Nothing OrElse _scriptForm.IsDisposed Then Return False
            Dim content = _scriptForm.TextBox1.Text
            File.WriteAllText(filePath, content, System.Text.Encoding.UTF8)
            _currentScriptPath = filePath
            _scriptDirty = False
            AddRecentFile(filePath)
            Return True
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Save Error")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' With no current path this turns into Save As, so the first Save of a new script asks for a
    ''' name. The Boolean tells callers whether the text was actually stored.
    ''' </summary>
    Private Function SaveScript() As Boolean
        If _scriptForm Is Nothing OrElse _scriptForm.IsDisposed Then Return False
        If String.IsNullOrEmpty(_currentScriptPath) Then
            Return SaveScriptAsAts()
        Else
            Return SaveScriptTo(_currentScriptPath)
        End If
    End Function

    ''' <summary>
    ''' Pre-fills the dialog's folder and name from the current path. A path that makes
    ''' GetDirectoryName or GetFileName throw just leaves those fields unset. Cancel returns False.
    ''' </summary>
    Private Function SaveScriptAsAts() As Boolean
        If _scriptForm Is Nothing OrElse _scriptForm.IsDisposed Then Return False
        Using dlg As New SaveFileDialog()
            dlg.Filter = "Actor Toolkit Script (*.ATS)|*.ats|All Files (*.*)|*.*"
            dlg.DefaultExt = "ats"
            dlg.AddExtension = True
            If Not String.IsNullOrEmpty(_currentScriptPath) Then
                Try
                    dlg.InitialDirectory = Path.GetDirectoryName(_currentScriptPath)
                    dlg.FileName = Path.GetFileName(_currentScriptPath)
                Catch
                End Try
            End If
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return False
            Return SaveScriptTo(dlg.FileName)
        End Using
    End Function

    ''' <summary>
    ''' Returns True when the caller may go on and replace the text: no script window, blank text, a
    ''' No answer, or a Yes answer whose save succeeds. Cancel, a cancelled Save As dialog or a
    ''' failed write return False. For example, Yes on a never-saved script opens Save As, and
    ''' cancelling that dialog stops New.
    ''' </summary>
    Friend Function ConfirmSaveIfNeeded() As Boolean
        If _scriptForm Is Nothing OrElse _scriptForm.IsDisposed Then Return True
        If String.IsNullOrWhiteSpace(_scriptForm.TextBox1.Text) Then Return True

        Select Case MessageBox.Show(Me, "Save current script?", "SELNENEX", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            Case DialogResult.Yes
                Return SaveScript()
            Case DialogResult.No
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Stops the engine (ignoring errors), clears the stage, empties the editor and forgets the
    ''' path, but leaves the agent window untouched. ResetWorkspaceAndAgents also unloads agents.
    ''' </summary>
    Private Sub ResetWorkspace()
        ' Stop any currently playing script
        Try
            If _engine IsNot Nothing Then _engine.Stop()
        Catch
        End Try

        ' Clear all existing closeups via the stage
        If _stage IsNot Nothing Then _stage.ResetAllNoRecord()

        ' Clear the script UI/state
        If _scriptForm IsNot Nothing AndAlso Not _scriptForm.IsDisposed Then
            _scriptForm.TextBox1.Clear()
        End If
        _currentScriptPath = Nothing
        _scriptDirty = False
    End Sub

    ' Show an open dialog for *.ATS and load into the editor (no auto-play here)
    Friend Sub LoadScriptAts()
        If _scriptForm Is Nothing OrElse _scriptForm.IsDisposed Then Return
        ' Unsaved edits are offered for saving before another file replaces them.
        If _scriptDirty AndAlso Not ConfirmSaveIfNeeded() Then Return
        ' The chosen file goes through OpenRecentScript, so the path, dirty flag and recent list
        ' update the same way as for any other open.
        Using dlg As New OpenFileDialog()
            dlg.Filter = "Actor Toolkit Script (*.ATS)|*.ats|All Files (*.*)|*.*"
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            OpenRecentScript(dlg.FileName)
        End Using
    End Sub

    ''' <summary>
    ''' Reads the whole file as UTF-8 into the editor and makes it the current script. Neither the
    ''' script window nor read errors are checked here, so a missing file or window throws to the
    ''' caller.
    ''' </summary>
    Friend Sub OpenRecentScript(scriptPath As String)
        _scriptForm.TextBox1.Text = File.ReadAllText(scriptPath, System.Text.Encoding.UTF8)
        _currentScriptPath = scriptPath
        _scriptDirty = False
        AddRecentFile(scriptPath)
    End Sub

    ' An opened or saved script goes to the top of My.Settings.RecentFiles (the welcome window's Recent tab).
    Private Sub AddRecentFile(scriptPath As String)
        If My.Settings.RecentFiles Is Nothing Then My.Settings.RecentFiles = New System.Collections.Specialized.StringCollection
        ' Removing before inserting keeps each path once: reopening a listed file moves it to
        ' index 0 instead of adding a duplicate. StringCollection compares exactly, so paths
        ' differing only in case count as different. Settings are saved on every call.
        My.Settings.RecentFiles.Remove(scriptPath)
        My.Settings.RecentFiles.Insert(0, scriptPath)
        My.Settings.Save()
    End Sub

    ' Converts an .msh (MASH) script into script lines; the result is a new, unsaved script.
    Friend Sub MSHScriptOpen()
        Using dlg As New OpenFileDialog() With {.Filter = "MASH Script (*.MSH)|*.msh|All Files (*.*)|*.*"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            ' The file is read with ReadAllText's default encoding detection and replaces the
            ' editor text. Clearing the path makes the next Save ask for a file name.
            _scriptForm.TextBox1.Text = New MashScriptConverter().ConvertMashToSelnenex(File.ReadAllText(dlg.FileName))
            _currentScriptPath = Nothing
        End Using
    End Sub

    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        SaveScript()
    End Sub

    ''' <summary>
    ''' Offers to save first; Cancel or a failed save keeps the current script untouched.
    ''' </summary>
    Private Sub NewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewToolStripMenuItem.Click
        If Not ConfirmSaveIfNeeded() Then Return
        ResetWorkspaceAndAgents()
    End Sub

    Friend Sub ResetWorkspaceAndAgents()
        ' Stop any currently playing script
        Try
            If _engine IsNot Nothing Then _engine.Stop()
        Catch
        End Try

        ' Clear all existing closeups via the Stage window
        If _stage IsNot Nothing Then _stage.ResetAllNoRecord()

        ' Also remove agents from the Agent window (separate persistent form)
        Try
            ' The agent window is reached through its shared Instance. Any error while unloading
            ' agents is ignored, so the script state is still cleared below.
            Dim agentWin As Form3Agent = Form3Agent.Instance
            If agentWin IsNot Nothing AndAlso Not agentWin.IsDisposed Then
                agentWin.UnloadAllAgentsNoRecord()
            End If
        Catch
        End Try

        ' Clear the script UI/state
        If _scriptForm IsNot Nothing AndAlso Not _scriptForm.IsDisposed Then
            _scriptForm.TextBox1.Clear()
        End If
        _currentScriptPath = Nothing
        _scriptDirty = False
    End Sub

    Private Sub FrontierLabelControl6_Load(sender As Object, e As EventArgs)

    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs)
        System.Diagnostics.Process.Start("https://wiki.toolkit-home.example/wiki/Actor_Toolkit")
    End Sub

    Private Sub ScriptToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ScriptToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' Same steps as BtnPlayScript_Click; a change to either handler belongs in both.
    ''' </summary>
    Private Sub PlayScriptToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PlayScriptToolStripMenuItem.Click
        Try
            _runner.RunHybrid(_stage, Form3Agent.Instance, _scriptForm.TextBox1.Text)
            If My.Settings.HideGuideWhenScripting = True Then
                Panel4.Visible = False
                Panel4.Hide()
                Panel2.Hide()
                FrontierPodiumControl1.Visible = False
            End If
        Catch ex As Exception
            Try
                _runner.Stop()
            Catch
            End Try

            MessageBox.Show(Me, ex.Message, "Script error")
            Panel4.Visible = True
            FrontierPodiumControl1.Visible = True
            FrontierActorControl1.PlayAction(9)
            FrontierActorControl1.Speak("Whoops! A script error has occurred!")
        End Try
    End Sub

    Private Sub FindAndReplaceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FindAndReplaceToolStripMenuItem.Click
        ShowFindReplace()
    End Sub

    ''' <summary>
    ''' Needs the script window; without it the user is told to open it and nothing else happens.
    ''' The dialog is an MDI child of this form and is created only when none exists or the old one
    ''' is disposed.
    ''' </summary>
    Public Sub ShowFindReplace()
        If _scriptForm Is Nothing OrElse _scriptForm.IsDisposed Then
            MessageBox.Show(Me, "Open the Script window first.", "Find & Replace",
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        If _findDlg Is Nothing OrElse _findDlg.IsDisposed Then
            _findDlg = New FindReplaceForm()
            _findDlg.MdiParent = Me
        End If

        ' Always rebind the target (window or overlay may have been swapped)
        _findDlg.SetTarget(_scriptForm.TextBox1)

        _findDlg.Show()
        _findDlg.BringToFront()
        _findDlg.Activate()
    End Sub

    ''' <summary>
    ''' Same steps as BtnStopScript_Click, restoring the actor, guide panels and podium after
    ''' stopping the runner.
    ''' </summary>
    Private Sub StopScriptToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StopScriptToolStripMenuItem.Click
        Try : _runner.Stop() : Catch : End Try
        FrontierActorControl1.Show()
        Panel4.Show()
        Panel2.Show()
        FrontierPodiumControl1.Visible = True
    End Sub

    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        ShowFindReplace()
    End Sub

    Private Sub MenuStrip_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles MenuStrip.ItemClicked

    End Sub

    Private Sub FrontierRgnwndControl2_Load(sender As Object, e As EventArgs) Handles FrontierRgnwndControl2.Load

    End Sub

    ''' <summary>
    ''' Shows an "Oops!" balloon tip anchored to this control, using the Visual Studio balloon
    ''' style, and plays action 4.
    ''' </summary>
    Private Sub FrontierRgnwndControl2_Click(sender As Object, e As EventArgs) Handles FrontierRgnwndControl2.Click
        FrontierTipService.FrontierTip.Show("Oops!",
                 "You need to click on a button first!",
                  FrontierRgnwndControl2,
                FrontierTipService.BalloonStyle.VisualStudio,
                      0,
                      False,
                      True)

        FrontierActorControl1.PlayAction(4)

    End Sub

    Private Sub ToolStrip_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip.ItemClicked

    End Sub
End Class
