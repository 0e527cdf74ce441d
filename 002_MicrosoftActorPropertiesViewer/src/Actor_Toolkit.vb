Imports System.IO
Imports FrontierTipService

Partial Public Class Actor_Toolkit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shown or hidden from the Checked state of StatusBarToolStripMenuItem and
    ''' ToolBarToolStripMenuItem in their Click handlers further down.
    ''' </summary>
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Used only by the "Transparency Color..." list entry; the chosen color is written to
    ''' My.Settings.DefaultTransparencyColor and saved at once.
    ''' </summary>
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog

    ''' <summary>
    ''' Each entry is dispatched by its exact trimmed text in OpenSelectedTool; its colors come from
    ''' settings during Load.
    ''' </summary>
    Friend WithEvents lstTools As System.Windows.Forms.ListBox
    Friend WithEvents FrontierPodiumControl1 As FrontierUtopia.FrontierPodiumControl
    ''' <summary>
    ''' Its SourceFile is set from My.Settings.AssistantPath at load and overwritten by "Reset
    ''' Assistant..."; "Show Guide" reveals it together with FrontierPodiumControl1 and Panel4.
    ''' </summary>
    Friend WithEvents FrontierActorControl1 As FrontierUtopia.FrontierActorControl
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The Edit menu items have no Handles clauses; Load wires them with AddHandler, and their
    ''' Enabled state is recomputed each time the drop-down opens.
    ''' </summary>
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenCHARSFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Each call raises m_ChildFormNumber before the caption is set, so the first window is titled
    ''' "Window 1" and the second "Window 2"; closing windows does not lower the count here.
    ''' </summary>
    Private Sub ShowNewForm(ByVal sender As Object, ByVal e As EventArgs)
        ' Create a new instance of the form to be created.
        Dim ChildForm As New System.Windows.Forms.Form
        ' Set the Parent Form of the Child window.
        ChildForm.MdiParent = Me
        ' Set the Text of the ChildForm's Title Bar.
        m_ChildFormNumber += 1
        ChildForm.Text = "Window " & m_ChildFormNumber
        ' Display the new form.
        ChildForm.Show()
    End Sub
    ''' <summary>
    ''' Opens a PetForm as a separate top-level window rather than an MDI child, so LayoutMdi and
    ''' Close All do not touch it; any exception is reported with its message under the "Desktop
    ''' Actor" title.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenToolStripMenuItem.Click
        Try
            Dim viewer As New PetForm

            ' Make it visible in the taskbar
            viewer.ShowInTaskbar = True

            ' Ensures it's on top of the main form
            viewer.TopMost = True
            ' Show comes first because a hidden form cannot be raised or given focus by
            ' BringToFront and Activate.
            viewer.Show()
            viewer.BringToFront()
            viewer.Activate()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Desktop Actor")
        End Try
    End Sub

    ''' <summary>
    ''' Starts the save dialog in the user's Documents folder, with the text-file filter listed
    ''' first and an all-files fallback second.
    ''' </summary>
    Private Sub SaveAsToolStripMenuItem_Click _
    (ByVal sender As Object, ByVal e As System.EventArgs)
        Dim saveFileDialog As New SaveFileDialog
        saveFileDialog.InitialDirectory =
            My.Computer.FileSystem.SpecialDirectories.MyDocuments
        saveFileDialog.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        If saveFileDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Dim FileName As String = saveFileDialog.FileName
        End If
    End Sub
    Private Sub ExitToolsStripMenuItem_Click _
    (ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub
    Private Sub ToolBarToolStripMenuItem_Click _
    (ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBarToolStripMenuItem.Click
        ' The bar follows the item's Checked value as it stands when Click fires, so the item must
        ' toggle its own check before Click for this to act as a switch.
        ToolStrip.Visible = ToolBarToolStripMenuItem.Checked
    End Sub
    Private Sub StatusBarToolStripMenuItem_Click _
    (ByVal sender As Object, ByVal e As System.EventArgs) Handles StatusBarToolStripMenuItem.Click
        StatusStrip.Visible = StatusBarToolStripMenuItem.Checked
    End Sub
    Private Sub CascadeToolStripMenuItem_Click _
    (ByVal sender As Object, ByVal e As System.EventArgs) Handles CascadeToolStripMenuItem.Click
        ' LayoutMdi arranges only forms whose MdiParent is this form, such as the script, agent
        ' and Form3 windows created in Load.
        LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub TileVerticalToolStripMenuItem_Click _
    (ByVal sender As Object, ByVal e As System.EventArgs) Handles TileVerticalToolStripMenuItem.Click
        LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub TileHorizontalToolStripMenuItem_Click _
    (ByVal sender As Object, ByVal e As System.EventArgs) Handles TileHorizontalToolStripMenuItem.Click
        LayoutMdi(MdiLayout.TileHorizontal)
    End Sub
    Private Sub ArrangeIconsToolStripMenuItem_Click _
    (ByVal sender As Object, ByVal e As System.EventArgs) Handles ArrangeIconsToolStripMenuItem.Click
        LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub
    Private Sub CloseAllToolStripMenuItem_Click _
    (ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseAllToolStripMenuItem.Click
        ' Close all child forms of the parent.
        For Each ChildForm As Form In Me.MdiChildren
            ChildForm.Close()
        Next
    End Sub

    Private Sub SearchToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SearchToolStripMenuItem.Click
        ' Any failure to start the browser is discarded, so the user gets no message if the page
        ' cannot be opened.
        Try : System.Diagnostics.Process.Start("https://selriro.com") : Catch : End Try

    End Sub
    ''' <summary>
    ''' Created together in Actor_Toolkit_Load: the engine receives the stage, and the stage's
    ''' AppendScriptLine and ShouldRecord callbacks close over _scriptForm and _engine, so replacing
    ''' these fields later would leave the stage pointing at the old objects.
    ''' </summary>
    Private _stage As ActorStage
    Private _engine As ScriptEngine
    Private _parser As ScriptParser
    Private _scriptForm As ScriptForm

    ''' <summary>
    ''' Refreshed from Form3Agent.Instance every time "Main (Agent)" is chosen, so it can be stale
    ''' between choices.
    ''' </summary>
    Private _agentForm As Form3Agent


    Private m_ChildFormNumber As Integer ' counter for MDI children




    ''' <summary>
    ''' StartPosition is set to Manual so Windows does not apply its own cascade placement; a size
    ''' is applied only when sz is given, otherwise the form keeps its own. For example, passing New
    ''' Point(0, 352) puts a form where Load places the script window.
    ''' </summary>
    Private Sub ShowMdiChildAt(child As Form, pt As Point, Optional sz As Size? = Nothing)
        child.MdiParent = Me                        ' keep the form in the MDI container
        child.StartPosition = FormStartPosition.Manual
        child.Show()                                ' must be visible before Location works
        child.Location = pt
        If sz IsNot Nothing Then child.Size = CType(sz, Size)
        child.BringToFront()
    End Sub

    ''' <summary>
    ''' Created in Load; if the constructor throws it stays Nothing, and if only setting Connected
    ''' throws, the object exists but is not connected.
    ''' </summary>
    Private WithEvents MyAgent As AgentObjects.Agent
    ''' <summary>
    ''' The second check is needed because reopening goes through OpenChildForm; the line is
    ''' appended only if _scriptForm then refers to a live form, and otherwise it is dropped without
    ''' notice.
    ''' </summary>
    Public Sub AddLineToScript(line As String)
        ' Check if the script form is not currently open or not disposed
        If _scriptForm Is Nothing OrElse _scriptForm.IsDisposed Then
            ' If the form is not open or disposed, open it again
            Me.OpenChildForm(Of ScriptForm)()
        End If

        ' Make sure the script form is not null before appending the line
        If _scriptForm IsNot Nothing AndAlso Not _scriptForm.IsDisposed Then
            ' Add the script line to the script form
            _scriptForm.AppendLine(line)

            ' Bring the script form to the front and activate it
            _scriptForm.BringToFront()
            ' Activating the script window gives it focus, so the newly appended line is visible
            ' to the user.
            _scriptForm.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Delegates to the single Form3Agent.Instance; when there is no live instance, or when
    ''' anything throws, the fixed fallback "Agent_AGENT" is returned, while whatever the form
    ''' itself returns is passed through unchanged.
    ''' </summary>
    Public Function GetSelectedAgentScriptName() As String
        Try
            ' Use the Instance property to get the currently open Form3
            Dim form3Agent As Form3Agent = Form3Agent.Instance

            ' Ensure the instance is not null and the form is not disposed
            If form3Agent IsNot Nothing AndAlso Not form3Agent.IsDisposed Then
                ' Get the selected agent script name from Form3
                Return form3Agent.GetSelectedAgentScriptName()
            End If
        Catch
            ' Handle any unexpected errors that may occur

        End Try

        ' Return the default script name if no agent is selected or an error occurs
        Return "Agent_AGENT"
    End Function

    Private Sub Actor_Toolkit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Any exception while starting the update checker, not only a missing file, produces
            ' the "not found" message, and loading continues afterwards.
            Dim updatePath = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "updatechecker.exe")
            Process.Start(updatePath)
        Catch ex As Exception
            MsgBox("The update checker executable was not found.")
        End Try


        Try
            ' Failures here are ignored so the toolkit still loads on machines where this COM
            ' component is not registered.
            MyAgent = New AgentObjects.Agent()
            MyAgent.Connected = True
        Catch
            ' ignore if not registered
        End Try

        lstTools.BackColor = My.Settings.ListBoxBackcolor
        lstTools.ForeColor = My.Settings.ListBoxForecolor

        Dim baseDir As String = AppDomain.CurrentDomain.BaseDirectory


        ' Load runs once per form instance, so each handler is attached only once and a click
        ' never fires twice.
        AddHandler EditToolStripMenuItem.DropDownOpening, AddressOf EditToolStripMenuItem_DropDownOpening

        AddHandler UndoToolStripMenuItem.Click, AddressOf UndoToolStripMenuItem_Click
        AddHandler CutToolStripMenuItem.Click, AddressOf CutToolStripMenuItem_Click
        AddHandler CopyToolStripMenuItem.Click, AddressOf CopyToolStripMenuItem_Click
        AddHandler PasteToolStripMenuItem.Click, AddressOf PasteToolStripMenuItem_Click

        ' The first missing DLL shows an error, closes the form and leaves Load before any child
        ' window or engine is created, so _stage, _engine and _scriptForm stay Nothing on that
        ' path.
        Dim requiredFiles = {
            "FrontierUtopia.dll",
            "FCCWAVMIX.dll"
        }

        For Each file In requiredFiles
            If Not IO.File.Exists(IO.Path.Combine(baseDir, file)) Then
                MessageBox.Show(
                    $"Missing required file: {file}{Environment.NewLine}" &
                    "Please reinstall or place the DLL in the application folder. If you dragged the EXE to the desktop, please put it back and make a shortcut instead to drag on your desktop.",
                    "Frontier Actor",
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If
        Next
        ' Initialize
        _stage = New ActorStage()
        _engine = New ScriptEngine(_stage)
        _runner = New ScriptRunner()
        _parser = New ScriptParser()
        _scriptForm = New ScriptForm()

        ' Show is called before Location is set because the position only takes effect once the
        ' form is visible; (0, 352) places the script window below the agent window at (0, 0).
        _scriptForm.MdiParent = Me
        _scriptForm.Show()
        _scriptForm.Location = New Point(0, 352)


        ' The agent window is kept only in this local and not in _agentForm; later lookups go
        ' through Form3Agent.Instance, and ScriptUI points it at the same script window that the
        ' stage writes to.
        Dim agentForm As New Form3Agent() With {
           .MdiParent = Me,
           .ScriptUI = _scriptForm
       }
        agentForm.Show()
        agentForm.Location = New Point(0, 0)

        ' Every edit in the script text box, including lines appended through the stage, is routed
        ' to Script_TextChanged.
        AddHandler _scriptForm.TextBox1.TextChanged, AddressOf Script_TextChanged

        ' after _scriptForm is created:
        _stage.AppendScriptLine = Sub(line As String) _scriptForm.AppendLine(line)


        ' Recording happens only when the script window allows it and neither the engine nor the
        ' runner is playing, so playback does not echo commands back into the script; for example,
        ' RecordEnabled True with IsPlaying True gives False.
        _stage.ShouldRecord = Function() _scriptForm.RecordEnabled AndAlso Not _engine.IsPlaying AndAlso Not _runner.IsPlayingBack

        ' Form3 receives the stage through AttachStage before it is shown, then sits to the right
        ' of the agent window at x = 530.
        Dim props As New Form3() With {
            .MdiParent = Me
        }


        ' Give Form3 a stage
        props.AttachStage(_stage)

        props.Show()
        props.Location = New Point(530, 0)

        ' Runs only after the stage, engine, runner, parser and script window exist, since playing
        ' a script from the command line needs all of them.
        TryAutoOpenAndPlayFromArgs()


        ' The welcome window is shown with this form as owner, so it stays above the toolkit and
        ' closes with it.
        FrontierActorControl1.SourceFile = My.Settings.AssistantPath
        If My.Settings.EnableWelcomeWindow Then StartupWindow.Show(Me)

    End Sub

    Private Sub lstTools_DoubleClick(sender As Object, e As EventArgs) Handles lstTools.DoubleClick
        OpenSelectedTool()
    End Sub

    Private Sub lstTools_KeyDown(sender As Object, e As KeyEventArgs) Handles lstTools.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Marking the key handled keeps the list box from processing Enter further after the
            ' tool has opened.
            e.Handled = True
            OpenSelectedTool()
        End If
    End Sub

    ''' <summary>
    ''' Accepts only string items; Nothing or an empty string does nothing. Trim strips only leading
    ''' and trailing spaces, so labels with inner padding such as "Properties Viewer             1"
    ''' must match the list text character for character, inner spaces included.
    ''' </summary>
    Private Sub OpenSelectedTool()

        Dim selected = TryCast(lstTools.SelectedItem, String)
        If String.IsNullOrEmpty(selected) Then Exit Sub

        ' Normalize for switch matching
        Select Case selected.Trim()

            Case "Main"
                Me.OpenChildForm(Of Form3)()

            Case "Script"
                Me.OpenChildForm(Of ScriptForm)()

            Case "Properties Viewer"
                Me.OpenChildForm(Of Form2)()

            Case "Decompiler"
                Me.OpenChildForm(Of Form1)()

            Case "Table Generator"
                Me.OpenChildForm(Of Form4)()

            Case "Background"
                Me.OpenChildForm(Of Background)()

            Case "Screen Effects"
                Me.OpenChildForm(Of ScreenEffects)()

            ' Separator and heading rows fall through without action, so double-clicking them is
            ' harmless.
            Case "---------------------------------------------------"
                ' separator, do nothing
            Case "Desktop Actor"
                ' Same window as the Open menu command, but here every error is swallowed silently
                ' instead of being shown.
                Try
                    Dim viewer As New PetForm

                    ' Make it visible in the taskbar
                    viewer.ShowInTaskbar = True

                    ' Ensures it's on top of the main form
                    viewer.TopMost = True
                    viewer.Show()
                    viewer.BringToFront()
                    viewer.Activate()
                Catch
                End Try

            Case "Transparency Color..."
                ' The color is saved only when the user confirms with OK; Cancel leaves the stored
                ' setting unchanged.
                If ColorDialog1.ShowDialog(Me) = DialogResult.OK Then
                    My.Settings.DefaultTransparencyColor = ColorDialog1.Color
                    My.Settings.Save()
                End If

            Case "Download Agents..."
                Try : Process.Start("https://selriro.com/search") : Catch : End Try

            Case "Download Actors..."
                Me.OpenChildForm(Of ActDownload)()

            Case "Reset Assistant..."
                ' The visible assistant switches immediately, and the two settings are saved so
                ' the reset survives a restart, because Load reads AssistantPath again.
                FrontierActorControl1.SourceFile = "SELRIRO_BETA.ACT"
                My.Settings.SELRIROChar = True
                My.Settings.Save()

                My.Settings.AssistantPath = "SELRIRO_BETA.ACT"
                My.Settings.Save()

            Case "Word Balloon Testkit"
                Me.OpenChildForm(Of WordBalloonKit)()

            Case "Show Guide"
                ' When the guide is already showing it speaks instead of being shown twice;
                ' otherwise the actor, its podium and Panel4 are revealed together.
                If FrontierActorControl1.Visible Then
                    FrontierActorControl1.Speak("I am already here!")
                Else
                    FrontierActorControl1.Visible = True
                    FrontierActorControl1.Show()
                    FrontierPodiumControl1.Visible = True
                    FrontierPodiumControl1.Show()
                    Panel4.Show()
                End If


            Case "Main (Agent)"
                ' One Main (Agent): the open one is brought forward, a new one made only when none is open.
                _agentForm = Form3Agent.Instance
                ' IsDisposed is checked as well because Instance can still refer to a window that
                ' has already been closed.
                If _agentForm IsNot Nothing AndAlso Not _agentForm.IsDisposed Then
                    _agentForm.Activate()
                Else
                    _agentForm = New Form3Agent()
                    _agentForm.MdiParent = Me
                    ' The new window writes to the same script window that Load created, not to a
                    ' fresh one.
                    _agentForm.ScriptUI = _scriptForm
                    _agentForm.Show()
                End If

            Case "MACE (Module)"

                ' The child form is shown before the launch, so it stays open even when launching
                ' fails; any exception from the launch is reported as the program being absent
                ' from that fixed path.
                Try
                    Dim ace As New MACETest() With {
                .MdiParent = Me
            }
                    ace.Show()
                    ace.LaunchAceDocked("C:\Program Files (x86)\Microsoft Agent\Tools\ace.exe")

                Catch
                    MsgBox("MACE was not detected in C:\Program Files (x86)\Microsoft Agent\Tools\ace.exe. Please run the MACE installer from SELRIRO.COM or elsewhere.")

                End Try

            Case "TTS Engines"
                Me.OpenChildForm(Of TTSEnginesAgent)()

            Case "Sing"
                Me.OpenChildForm(Of SingAgent)()

            ' The trailing "1" and its padding set these agent variants apart from the earlier
            ' entries with the same names.
            Case "Properties Viewer             1"
                Me.OpenChildForm(Of PropertiesViewerAgent)()

            Case "Character Size             1"
                Me.OpenChildForm(Of CharacterSizeAgent)()

            Case "Table Generator        1"
                Me.OpenChildForm(Of AgentpediaTableAgent)()

            Case "Map Text"
                Me.OpenChildForm(Of MapTextAgent)()

            Case "Speak Wave"
                Me.OpenChildForm(Of SpeakWavAgent)()

            Case "Settings"
                Me.OpenChildForm(Of SettingsDialogbox)()

            ' Heading rows in the list; they are matched here only so they do not reach Case Else.
            Case "Microsoft Agent"
                ' do nothing

            Case "Microsoft Actor"
                ' do nothing

            Case "Actor Toolkit v4.0"
                ' do nothing

            Case "Miscellaneous"
                ' do nothing
            Case "Sound Effects"
                Me.OpenChildForm(Of SoundEffects)()
            Case "Modules"
                Me.OpenChildForm(Of ModuleList)()
            Case "Decompiler (Module)"
                LaunchDecompilerModule()
            Case "Character Size"
                Me.OpenChildForm(Of CharacterSize)()

            ' Any text not listed above, such as a relabelled list entry, ends up in this message
            ' box.
            Case Else
                MessageBox.Show("Unknown item: " & selected)

        End Select

    End Sub

    Private Sub ExtractZipWithShell(zipPath As String, destinationFolder As String)
        ' Create Shell COM object
        Dim shellAppType As Type = Type.GetTypeFromCLSID(New Guid("13709620-C279-11CE-A49E-444553540000"))
        ' The type is looked up by class ID and cast to Shell32.Shell, so the ZIP file can be
        ' opened as a shell folder without a separate ZIP library.
        Dim shell As Shell32.Shell = DirectCast(Activator.CreateInstance(shellAppType), Shell32.Shell)

        Dim zipFolder As Shell32.Folder = shell.NameSpace(zipPath)
        Dim destFolder As Shell32.Folder = shell.NameSpace(destinationFolder)

        ' NameSpace returns Nothing when a path cannot be opened, and the same message is thrown
        ' whether the archive or the destination failed.
        If zipFolder Is Nothing OrElse destFolder Is Nothing Then
            Throw New Exception("Could not open the ZIP file.")
        End If

        ' Copy all items (16 = Yes to all)
        destFolder.CopyHere(zipFolder.Items(), 16)

        ' Wait a moment for extraction (important for some systems)
        Threading.Thread.Sleep(1500)
    End Sub


    Public Sub LaunchDecompilerModule()
        Dim modulesFolder As String = System.IO.Path.Combine(Application.StartupPath, "MODULES")
        Dim moduleFolder As String = System.IO.Path.Combine(modulesFolder, "MSAgentDecompile")
        Dim exePath As String = System.IO.Path.Combine(moduleFolder, "DecompileMSAgent.exe")
        Dim descTxtPath As String = System.IO.Path.Combine(moduleFolder, "desc.txt")
        Dim descPngPath As String = System.IO.Path.Combine(moduleFolder, "desc.png")


        ' Both folders are created before any download so the ZIP file and the temp folder have a
        ' place to go.
        If Not System.IO.Directory.Exists(modulesFolder) Then
            System.IO.Directory.CreateDirectory(modulesFolder)
        End If
        If Not System.IO.Directory.Exists(moduleFolder) Then
            System.IO.Directory.CreateDirectory(moduleFolder)
        End If


        If Not System.IO.File.Exists(exePath) Then
            Dim result = MessageBox.Show(
            "The module is not detected. Would you like to download it from Lebeau Software?" & Environment.NewLine & Environment.NewLine &
            "By utilizing this separate program, you accept the Lebeau Software license agreement.",
            "Module Not Detected",
            MessageBoxButtons.YesNo,
            MessageBoxIcon.Question
            )
            ' Declining ends the call without launching anything or leaving any download behind.
            If result <> DialogResult.Yes Then
                Exit Sub
            End If


            Try
                Dim tempZipPath As String = System.IO.Path.Combine(modulesFolder, "DecompileMSAgent.zip")
                Dim tempFolder As String = System.IO.Path.Combine(modulesFolder, "MSAgentDecompile_Temp")
                Dim downloadUrl As String = "http://www.lebeausoftware.org/downloadfile.aspx?ID=83b03bd5-18dc-467d-9778-e941536897e4"

                ' Clean up from previous attempts
                If System.IO.Directory.Exists(tempFolder) Then
                    ' A stale temp folder is removed so the recursive search below cannot pick up
                    ' an exe left by an earlier attempt.
                    System.IO.Directory.Delete(tempFolder, True)
                End If

                System.IO.Directory.CreateDirectory(tempFolder)

                ' Download ZIP
                Using wc As New System.Net.WebClient()
                    wc.DownloadFile(downloadUrl, tempZipPath)
                End Using

                ' Extract ZIP
                ExtractZipWithShell(tempZipPath, tempFolder)
                ' This pause comes on top of the 1.5 s already waited inside ExtractZipWithShell,
                ' about 3 s in all before the search.
                Threading.Thread.Sleep(1500)
                ' Find the EXE in the extracted folder
                Dim extractedExePath As String = System.IO.Directory.GetFiles(
            tempFolder,
            "DecompileMSAgent.exe",
            System.IO.SearchOption.AllDirectories
        ).FirstOrDefault()

                If extractedExePath Is Nothing Then
                    Throw New Exception("DecompileMSAgent.exe not found in archive.")
                End If

                ' Copy files to MODULES\MSAgentDecompile
                System.IO.File.Copy(extractedExePath, exePath, True)


                ' Written as "Key: value" lines, and Icon and Location name files relative to the
                ' module folder.
                Dim descText As String =
                "Name: MSAgent Decompiler Module" & Environment.NewLine &
                "Developer: Lebeau Software (original program)" & Environment.NewLine &
                "Description: Decompiles Microsoft Agent characters." & Environment.NewLine &
                "License: Proprietary" & Environment.NewLine &
                "Version: 1.0" & Environment.NewLine &
                "Website: http://www.lebeausoftware.org" & Environment.NewLine &
                "Icon: desc.png" & Environment.NewLine &
                "Location: DecompileMSAgent.exe"

                System.IO.File.WriteAllText(descTxtPath, descText)

                CreateDefaultDescPng(descPngPath)

                ' Cleanup
                If System.IO.File.Exists(tempZipPath) Then
                    System.IO.File.Delete(tempZipPath)
                End If

                If System.IO.Directory.Exists(tempFolder) Then
                    System.IO.Directory.Delete(tempFolder, True)
                End If


                MessageBox.Show("MSAgent Decompiler module installed successfully!", "Download Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Catch ex As Exception
                ' If the failure comes after the exe was copied, the exe is already in place, so
                ' the next call skips the download and launches it even without desc.txt and
                ' desc.png.
                MessageBox.Show("Failed to download or install module:" & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If

        ' Reached both when the exe was already present and after a successful install.
        If System.IO.File.Exists(exePath) Then
            Process.Start(exePath)
        Else
            MessageBox.Show("The module could not be found after installation.", "Module Missing", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub CreateDefaultDescPng(iconPath As String)
        ' A 64×64 white placeholder icon; the 2-pixel pen is centered on the rectangle edges at 1
        ' and 63, so the border covers pixels 0–2 and 62–64 and stays inside the image.
        Dim bmp As New System.Drawing.Bitmap(64, 64)
        Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
            g.Clear(System.Drawing.Color.White)
            Using pen As New System.Drawing.Pen(System.Drawing.Color.Gray, 2)
                g.DrawRectangle(pen, 1, 1, 62, 62)
            End Using
            Using font As New System.Drawing.Font("Arial", 20, System.Drawing.FontStyle.Bold)
                g.DrawString("MS", font, System.Drawing.Brushes.Black, 8, 6)
            End Using
            Using smallFont As New System.Drawing.Font("Arial", 8)
                g.DrawString("Agent", smallFont, System.Drawing.Brushes.Black, 14, 38)
            End Using
        End Using
        bmp.Save(iconPath, System.Drawing.Imaging.ImageFormat.Png)
        bmp.Dispose()
    End Sub

    ''' <summary>
    ''' Follows the chain of ActiveControl through nested containers down to the focused control;
    ''' for example, an MDI child holding a SplitContainer with a TextBox inside returns that
    ''' TextBox. It returns Nothing when there is no active child, no focused control, or the
    ''' innermost control is not a TextBoxBase.
    ''' </summary>
    Private Function GetFocusedTextBoxBase() As TextBoxBase
        Dim mdiChild As Form = Me.ActiveMdiChild
        If mdiChild Is Nothing Then Return Nothing

        Dim activeControl As Control = mdiChild.ActiveControl
        If activeControl Is Nothing Then Return Nothing

        ' The loop stops at the first control that is not a container or whose container has no
        ' active control.
        While TypeOf activeControl Is ContainerControl AndAlso DirectCast(activeControl, ContainerControl).ActiveControl IsNot Nothing
            activeControl = DirectCast(activeControl, ContainerControl).ActiveControl
        End While

        Return TryCast(activeControl, TextBoxBase)
    End Function

    ''' <summary>
    ''' Copy needs a selection; Cut also needs a writable box; Paste needs a writable box and text
    ''' on the clipboard; Undo needs CanUndo and a writable box. A read-only box with a selection
    ''' therefore enables only Copy.
    ''' </summary>
    Private Sub EditToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs)
        Dim tb As TextBoxBase = GetFocusedTextBoxBase()

        If tb Is Nothing Then
            UndoToolStripMenuItem.Enabled = False
            CutToolStripMenuItem.Enabled = False
            CopyToolStripMenuItem.Enabled = False
            PasteToolStripMenuItem.Enabled = False
            Exit Sub
        End If

        Dim hasSelection = tb.SelectionLength > 0
        Dim isReadOnly = tb.ReadOnly

        CopyToolStripMenuItem.Enabled = hasSelection
        CutToolStripMenuItem.Enabled = hasSelection AndAlso Not isReadOnly
        PasteToolStripMenuItem.Enabled = Not isReadOnly AndAlso Clipboard.ContainsText()
        UndoToolStripMenuItem.Enabled = tb.CanUndo AndAlso Not isReadOnly
    End Sub

    Private Sub UndoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim tb As TextBoxBase = GetFocusedTextBoxBase()
        If tb IsNot Nothing AndAlso Not tb.ReadOnly AndAlso tb.CanUndo Then
            ' ClearUndo after Undo stops a second Undo from reapplying the change just undone,
            ' because a TextBox's single undo step otherwise toggles back and forth.
            tb.Undo()
            tb.ClearUndo()
        End If
    End Sub

    Private Sub CutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim tb As TextBoxBase = GetFocusedTextBoxBase()
        ' There is no selection check here; the menu state from DropDownOpening already keeps Cut
        ' disabled when nothing is selected.
        If tb IsNot Nothing AndAlso Not tb.ReadOnly Then
            tb.Cut()
        End If
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim tb As TextBoxBase = GetFocusedTextBoxBase()
        ' Copy is allowed on read-only boxes, matching the menu rule that Copy depends only on
        ' having a selection.
        If tb IsNot Nothing Then
            tb.Copy()
        End If
    End Sub
End Class
