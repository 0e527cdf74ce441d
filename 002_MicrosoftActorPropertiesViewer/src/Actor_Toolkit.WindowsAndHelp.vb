Imports MicrosoftTTSEngineWrappers
Imports FrontierUtopia
Imports System.IO

Partial Public Class Actor_Toolkit
    Inherits System.Windows.Forms.Form

    Private _closing As Boolean

    ''' <summary>
    ''' Activates this form and its MDI parent, then clicks the enabled button under the pointer
    ''' itself, so one press both activates and runs the button. Only ToolStripButton items are
    ''' clicked this way; other item types are ignored.
    ''' </summary>
    Private Sub ToolStrip_MouseDown(sender As Object, e As MouseEventArgs) Handles ToolStrip.MouseDown

        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub

        If Not Me.Focused Then Me.Activate()
        If Me.MdiParent IsNot Nothing AndAlso Not Me.MdiParent.Focused Then
            Me.MdiParent.Activate()
        End If

        Dim item = CType(sender, System.Windows.Forms.ToolStrip).GetItemAt(e.Location)
        If item IsNot Nothing AndAlso item.Enabled Then
            Dim b = TryCast(item, ToolStripButton)
            If b IsNot Nothing Then b.PerformClick()
        End If

    End Sub

    Private Sub Actor_Toolkit_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing the MDI children below can lead back into this handler, so the flag makes the
        ' teardown run only once.
        If _closing Then Exit Sub
        _closing = True

        ' Every step has its own Try so that one failure does not skip the rest. Playback (timer,
        ' runner, engine) is stopped before the stage is reset.
        Try : RgnwndTimer.Stop() : Catch : End Try


        Try
            If _runner IsNot Nothing Then _runner.Stop()
        Catch
        End Try

        Try
            If _engine IsNot Nothing Then _engine.Stop()
        Catch
        End Try

        Try
            If _stage IsNot Nothing Then _stage.ResetAllNoRecord()
        Catch
        End Try

        Try
            For Each child As Form In Me.MdiChildren
                Try : child.Close() : Catch : End Try
            Next
        Catch
        End Try

        Try

            If MyAgent IsNot Nothing Then
                Try
                    MyAgent.Connected = False
                Catch
                End Try
            End If
        Catch
        End Try

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)

    End Sub

    Protected Overrides Sub OnMdiChildActivate(e As EventArgs)
        MyBase.OnMdiChildActivate(e)

        Dim child = Me.ActiveMdiChild
        If child IsNot Nothing Then
            ' The marker keeps a child from being hooked again on every activation, which would
            ' add duplicate MouseDown handlers. This overwrites any earlier Tag value, so MDI
            ' children cannot use Tag for anything else.
            If child.Tag Is Nothing OrElse child.Tag.ToString() <> "MDI_ACTIVATE_HOOKED" Then
                child.Tag = "MDI_ACTIVATE_HOOKED"
                HookActivateOnMouseDown(child)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Walks the controls present at hook time only. Controls added to the child later get no
    ''' activation handler.
    ''' </summary>
    Private Sub HookActivateOnMouseDown(root As Control)

        AddHandler root.MouseDown, AddressOf ChildControl_MouseDownActivate

        For Each ctrl As Control In root.Controls
            HookActivateOnMouseDown(ctrl)
        Next
    End Sub

    Private Sub ChildControl_MouseDownActivate(sender As Object, e As MouseEventArgs)

        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub

        Dim ctrl = TryCast(sender, Control)
        If ctrl Is Nothing Then Exit Sub

        Dim child = ctrl.FindForm()
        If child Is Nothing Then Exit Sub

        ' Bring the MDI child to front
        If Me.ActiveMdiChild IsNot child Then child.Activate()
        If Not Me.ContainsFocus Then Me.Activate()

    End Sub


    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click
        ReadMe.Show()
    End Sub

    ''' <summary>
    ''' Stops the runner, hides and resets the stage, then hides the agents. Each step is guarded
    ''' separately so one failure does not skip the others.
    ''' </summary>
    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click

        Try
            If _runner IsNot Nothing Then _runner.Stop()
        Catch
        End Try

        Try
            If _stage IsNot Nothing Then
                _stage.HideAllNoRecord()
                _stage.ResetAllNoRecord()
            End If
        Catch
        End Try

        Try
            ' The shared instance may be missing or already disposed, and both cases are skipped.
            Dim a = Form3Agent.Instance
            If a IsNot Nothing AndAlso Not a.IsDisposed Then
                a.HideAllAgentsNoRecord()
            End If
        Catch
        End Try

    End Sub

    Private Sub ForumsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ForumsToolStripMenuItem.Click
        Try : Process.Start("https://board.fan-site.example") : Catch : End Try
    End Sub

    Private Sub WikiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WikiToolStripMenuItem.Click
        Try : Process.Start("https://wiki.fan-site.example") : Catch : End Try
    End Sub

    Private Sub FrontierPodiumControl1_DoubleClick(sender As Object, e As EventArgs) Handles FrontierPodiumControl1.DoubleClick

    End Sub

    Private Sub ToolStripDropDownButton1_Click(sender As Object, e As EventArgs) Handles ToolStripDropDownButton1.Click
        MsgBox("This option may be unavailable in future releases of the SELNENEX (formerly Actor Toolkit).")
    End Sub

    Private Sub OpenACTORSFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenACTORSFolderToolStripMenuItem.Click

        Try
            System.Diagnostics.Process.Start(Path.Combine(Application.StartupPath, "ACTORS"))

        Catch
            If Not Directory.Exists(Path.Combine(Application.StartupPath, "ACTORS")) Then MsgBox("The ACTORS folder was not found beside the program.")
        End Try

    End Sub

    Private Sub OpenCHARSFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenCHARSFolderToolStripMenuItem.Click
        Try
            System.Diagnostics.Process.Start(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Windows), "MSAGENT\CHARS"))
        Catch ex As Exception
            MsgBox("Microsoft Agent was not detected on this system. Please install Microsoft Agent before proceding.")
        End Try
    End Sub

    Private Sub Script_TextChanged()
        _scriptDirty = True
    End Sub

End Class
