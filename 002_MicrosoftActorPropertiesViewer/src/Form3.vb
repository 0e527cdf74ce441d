' A form for controlling actors loaded from .act files in an ACTORS folder and animation props
' loaded from .ani files in a PROPS folder. Each one is bound by alias to a numbered slot on a
' shared ActorStage, which is supplied through AttachStage. The actor and the prop are tracked
' separately, by _activeSlotId/_activeAlias and by _activePropSlotId/_activePropAlias, and a slot
' id of 0 means nothing is active. Handlers reach a slot through the Ensure…FromCombo and
' GetActive…Slot helpers, which throw exceptions carrying user-facing text that the handlers catch
' and show in a message box. Most handlers also send a script-like line, such as
' Actor_Bob.PlayAction(3), to the stage through Record.
Imports System.ComponentModel
Imports System.IO
Imports System.Text.RegularExpressions
Imports FrontierTipService   ' <-- required to use FrontierTip

Public Class Form3

    Private _cmsSource As Control = Nothing
    ''' <summary>
    ''' The shared stage. Members that need it either throw a user-facing exception or do nothing
    ''' while it is Nothing.
    ''' </summary>
    Public Property Stage As ActorStage
    ''' <summary>
    ''' Alias and slot id of the actor that the actor buttons drive. GetActiveSlot requires the id
    ''' to be greater than 0.
    ''' </summary>
    Private _activeAlias As String = ""
    Private _activeSlotId As Integer = 0
    ''' <summary>
    ''' Set after the first subscription, so later AttachStage calls do not add the
    ''' ActiveSlotChanged handler again.
    ''' </summary>
    Private _stageHooked As Boolean = False

    ''' <summary>
    ''' Maps action id to name, parsed from defaultactions.h. It is rebuilt each time an actor's
    ''' action list is filled and read by GetDisplayNameForId.
    ''' </summary>
    Private _actionNameById As New Dictionary(Of Integer, String)
    ''' <summary>
    ''' Written by the one-argument ApplyAutoIdleByFile and read by ShowActiveThing/HideActiveThing
    ''' to choose between toggling Visible and calling ShowActor/HideActor.
    ''' </summary>
    Private _activeIsAniProp As Boolean = False
    Private _syncingActorsCombo As Boolean = False   ' guard to avoid recursion
    ''' <summary>
    ''' The last wired control that received a MouseDown (see AttachSharedContextMenu).
    ''' WhatsThis_Click prefers it over the menu's SourceControl.
    ''' </summary>
    Private _lastClickedControl As Control = Nothing
    ''' <summary>
    ''' Prop counterparts of the actor fields. They are kept apart so that a prop can be selected
    ''' without changing which actor is active.
    ''' </summary>
    Private _activePropAlias As String = ""
    Private _activePropSlotId As Integer = 0
    Private _syncingPropsCombo As Boolean = False
    ''' <summary>
    ''' Stores the stage and subscribes to its slot changes once, so the form follows slot
    ''' activation made elsewhere.
    ''' </summary>
    Public Sub AttachStage(s As ActorStage)
        Stage = s
        If Not _stageHooked AndAlso Stage IsNot Nothing Then
            AddHandler Stage.ActiveSlotChanged, AddressOf Stage_ActiveSlotChanged
            _stageHooked = True
        End If
    End Sub
    ''' <summary>
    ''' The event may arrive off the UI thread. BeginInvoke queues SetActiveSlot onto the form's
    ''' thread without blocking the caller, and a direct call is used when already on it.
    ''' </summary>
    Private Sub Stage_ActiveSlotChanged(slotId As Integer)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of Integer)(AddressOf SetActiveSlot), slotId)
        Else
            SetActiveSlot(slotId)
        End If
    End Sub

    ''' <summary>
    ''' Makes a slot the actor shown in this form. It shows the slot, syncs ComboBoxActors and
    ''' TextBox1, and rebuilds ActionComboBox from the engine's ids. It does not tell the stage, so
    ''' callers that change the stage's active slot call Stage.SetActiveSlot themselves.
    ''' </summary>
    Public Sub SetActiveSlot(slotId As Integer)
        If Stage Is Nothing Then Exit Sub

        ' A zero or negative id clears the form's actor state and lists but leaves the stage
        ' untouched.
        If slotId <= 0 Then
            _activeSlotId = 0
            _activeAlias = ""
            TextBox1.Text = ""
            ActionComboBox.Items.Clear()
            Exit Sub
        End If

        Dim slot = Stage.GetSlot(slotId)
        ' An unknown slot, or one without an actor control, leaves the previous active state
        ' unchanged.
        If slot Is Nothing OrElse slot.ActorControl Is Nothing Then Exit Sub

        ' Forces the slot form and its actor control to have window handles before their
        ' properties and engine are read below.
        If Not slot.Visible Then slot.Show()
        slot.CreateControl()
        slot.ActorControl.CreateControl()

        _activeSlotId = slotId
        _activeAlias = slot.AliasName

        'SYNC the ComboBoxActors to the active alias without firing freely
        Try
            ' The flag stays set during this programmatic selection change, and Finally clears it
            ' even if the lookup or the selection throws.
            _syncingActorsCombo = True
            ' FindStringExact ignores case. An alias that is not in the list, such as one made by
            ' MakeAlias for a file picked in the dialog, leaves the selection as it was.
            Dim idx As Integer = ComboBoxActors.FindStringExact(_activeAlias)
            If idx >= 0 AndAlso ComboBoxActors.SelectedIndex <> idx Then
                ComboBoxActors.SelectedIndex = idx
            End If
        Finally
            _syncingActorsCombo = False
        End Try

        TextBox1.Text = slot.ActorControl.CharacterName

        Dim actPath As String = slot.ActorControl.SourceFile
        ' Names come from defaultactions.h beside the app or beside this actor file. With neither
        ' present the map is empty and every item reads "actionUnknown (id)".
        _actionNameById = LoadDefaultActionsMap(actPath)

        ' Without an engine the action list is emptied, while the active ids and TextBox1 set
        ' above remain.
        If slot.ActorControl.Engine Is Nothing Then
            ActionComboBox.Items.Clear()
            Exit Sub
        End If

        Dim actions As Integer() = slot.ActorControl.Engine.GetActions()
        ' Sorting lists the ids in ascending order whatever order the engine returns; for example,
        ' {5, 1, 3} shows as 1, 3, 5.
        Array.Sort(actions)

        ' BeginUpdate/EndUpdate suppress redraw during the refill, and Finally guarantees
        ' EndUpdate. Selecting index 0 preselects the lowest id for Play.
        ActionComboBox.BeginUpdate()
        Try
            ActionComboBox.Items.Clear()
            For Each id In actions
                ActionComboBox.Items.Add(New ActionItem(GetDisplayNameForId(id), id))
            Next
            If ActionComboBox.Items.Count > 0 Then
                ActionComboBox.SelectedIndex = 0
            End If
        Finally
            ActionComboBox.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Turns the ComboBoxActors selection into the active actor. An alias that is already bound
    ''' reuses its slot. Otherwise it takes a free slot, finds ACTORS\alias.ACT or .act, loads it,
    ''' binds the alias, places the slot at the spawn point and records the binding. Every failure
    ''' throws an Exception whose message the calling button shows.
    ''' </summary>
    Private Sub EnsureActiveFromCombo()
        If Stage Is Nothing Then Throw New Exception("Stage not set.")
        If ComboBoxActors.SelectedItem Is Nothing Then Throw New Exception("Select an actor first.")
        Dim actorAlias As String = ComboBoxActors.SelectedItem.ToString().Trim()
        If actorAlias.Length = 0 Then Throw New Exception("Select an actor first.")

        ' Already-bound path: no file lookup, no repositioning and no record line, only activation
        ' on the stage and in the form.
        If Stage.IsAliasBound(actorAlias) Then
            Dim existing = Stage.Resolve(actorAlias)
            _activeAlias = actorAlias
            _activeSlotId = existing.SlotId
            Stage.SetActiveSlot(existing.SlotId)
            SetActiveSlot(existing.SlotId)
            Exit Sub
        End If

        Dim slotId As Integer = 0
        If Not Stage.TryGetFreeSlotId(slotId) Then
            Throw New Exception("All 10 actor slots are in use. Hide/close an actor first.")
        End If

        Dim slot = Stage.GetSlot(slotId)
        ' The upper-case extension is tried first, then the lower-case one. The error message
        ' always shows the .ACT form.
        Dim actorsDir = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ACTORS")
        Dim actPath = IO.Path.Combine(actorsDir, actorAlias & ".ACT")
        If Not IO.File.Exists(actPath) Then
            actPath = IO.Path.Combine(actorsDir, actorAlias & ".act")
        End If
        If Not IO.File.Exists(actPath) Then
            Throw New Exception("Actor file not found: " & IO.Path.Combine("ACTORS", actorAlias & ".ACT"))
        End If

        slot.ActorControl.TransparencyColor = My.Settings.DefaultTransparencyColor
        slot.ActorControl.Visible = True
        slot.ActorControl.SourceFile = actPath
        ' The alias is bound only after SourceFile is assigned, so a failure while loading leaves
        ' the alias unbound.
        Stage.BindAlias(actorAlias, slotId)

        _activeAlias = actorAlias
        _activeSlotId = slotId
        Stage.SetActiveSlot(slotId)
        If Not slot.Visible Then slot.Show()
        ' Only a newly bound slot is moved onto Panel1. Reused slots keep wherever they were
        ' dragged.
        slot.Location = GetDefaultSpawnScreenPoint()
        ' For alias Bob bound to slot 3 this records "Actor_Bob.Form.ID = 3".
        Record($"Actor_{actorAlias}.Form.ID = {slotId}")
        SetActiveSlot(slotId)
    End Sub
    ''' <summary>
    ''' Panel1's screen position, also when the form is scaled.
    ''' </summary>
    Private Function GetDefaultSpawnScreenPoint() As Point
        ' Panel1.Location is in its parent's coordinates, so converting it through the form gives
        ' Panel1's screen position only while Panel1 sits directly on the form.
        Return Me.PointToScreen(Panel1.Location)
    End Function
    ''' <summary>
    ''' Sets ActionComboBox to a pick-only list that shows ActionItem.Text with Id as its value. It
    ''' then fills the actor and prop lists from their folders and attaches the menus. For each
    ''' folder, the second GetFiles pass adds only names that Contains does not already find by
    ''' exact comparison.
    ''' </summary>
    Private Sub Form3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Assigned before AttachSharedContextMenu, so this designer menu gets a What's This item
        ' appended instead of being replaced by a generated menu.
        Button2.ContextMenuStrip = ContextMenuStrip1
        ActionComboBox.DropDownStyle = ComboBoxStyle.DropDownList
        ActionComboBox.DisplayMember = "Text"
        ActionComboBox.ValueMember = "Id"

        Dim actorsDir = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ACTORS")
        If Directory.Exists(actorsDir) Then
            ComboBoxActors.Items.Clear()
            For Each filePath As String In Directory.GetFiles(actorsDir, "*.act")
                ComboBoxActors.Items.Add(Path.GetFileNameWithoutExtension(filePath))
            Next

            For Each filePath As String In Directory.GetFiles(actorsDir, "*.ACT")
                Dim a As String = Path.GetFileNameWithoutExtension(filePath)
                If Not ComboBoxActors.Items.Contains(a) Then ComboBoxActors.Items.Add(a)
            Next
        End If

        AttachSharedContextMenu()

        PropComboBox.DropDownStyle = ComboBoxStyle.DropDownList
        Dim propsDir = GetPropsDir()
        If Directory.Exists(propsDir) Then
            PropComboBox.Items.Clear()
            For Each filePath As String In Directory.GetFiles(propsDir, "*.ani")
                PropComboBox.Items.Add(Path.GetFileNameWithoutExtension(filePath))
            Next
            For Each filePath As String In Directory.GetFiles(propsDir, "*.ANI")
                Dim a = Path.GetFileNameWithoutExtension(filePath)
                If Not PropComboBox.Items.Contains(a) Then PropComboBox.Items.Add(a)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Throws through GetActiveSlot when there is no stage or no active actor.
    ''' </summary>
    Public Function GetCurrentActorControl() As FrontierUtopia.FrontierActorControl
        Return GetActiveSlot().ActorControl
    End Function

    ''' <summary>
    ''' Throws a user-facing exception for a missing stage or slot id 0. Otherwise it returns
    ''' Stage.GetSlot's result without checking it.
    ''' </summary>
    Private Function GetActiveSlot() As ActorSlotForm
        If Stage Is Nothing Then Throw New Exception("Please reset the application as something went wrong.")
        If _activeSlotId <= 0 Then Throw New Exception("No active actor loaded.")
        Return Stage.GetSlot(_activeSlotId)
    End Function

    ''' <summary>
    ''' Lines are silently dropped while no stage is attached.
    ''' </summary>
    Private Sub Record(line As String)
        If Stage IsNot Nothing Then Stage.RecordLine(line)
    End Sub

    ''' <summary>
    ''' Builds an identifier-like alias. It starts from the character name, or the file's base name
    ''' when the name is empty, strips non-word characters, falls back to "Actor", and prefixes "_"
    ''' unless the result starts with an ASCII letter or underscore. For example, "3D Guy!" becomes
    ''' "3DGuy" and then "_3DGuy", and "Émile" stays "Émile" after stripping but fails the ASCII
    ''' check and becomes "_Émile".
    ''' </summary>
    Private Shared Function MakeAlias(characterName As String, actPath As String) As String
        Dim baseName As String = characterName
        If String.IsNullOrEmpty(baseName) Then baseName = Path.GetFileNameWithoutExtension(actPath)
        Dim actorAlias As String = Regex.Replace(baseName, "[^\w]", "")
        If String.IsNullOrEmpty(actorAlias) Then actorAlias = "Actor"
        If Not Regex.IsMatch(actorAlias, "^[A-Za-z_]\w*$") Then actorAlias = "_" & actorAlias
        Return actorAlias
    End Function
    ''' <summary>
    ''' Loads any .act file chosen in the dialog into a free slot. The alias comes from MakeAlias
    ''' rather than from ComboBoxActors. Unlike EnsureActiveFromCombo, it neither calls
    ''' Stage.SetActiveSlot nor moves the slot to the spawn point. It records both the binding and a
    ''' ShowActor line.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Stage Is Nothing Then
            MessageBox.Show(Me, "Please reset the application as something went wrong.")
            Exit Sub
        End If
        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim fileName As String = OpenFileDialog1.FileName
            Try
                ' Allocate a free slot for this newly loaded actor
                Dim slotId As Integer
                ' When no slot is free, the generic reset message is shown and nothing is loaded.
                If Not Stage.TryGetFreeSlotId(slotId) Then
                    MessageBox.Show(Me, "Please reset the application as something went wrong.")
                    Exit Sub
                End If

                Dim slot = Stage.GetSlot(slotId)

                ' Prep the offscreen actor control before we bind/spawn it
                slot.ActorControl.TransparencyColor = My.Settings.DefaultTransparencyColor
                slot.ActorControl.Visible = True
                slot.ActorControl.SourceFile = fileName

                ' SourceFile is assigned first, so CharacterName is read from the file just
                ' loaded. An empty name makes the alias fall back to the file name.
                Dim actorAlias As String = MakeAlias(slot.ActorControl.CharacterName, fileName)

                Stage.BindAlias(actorAlias, slotId)
                _activeAlias = actorAlias
                _activeSlotId = slotId
                TextBox1.Text = slot.ActorControl.CharacterName
                If Not slot.Visible Then slot.Show()

                Record($"Actor_{_activeAlias}.Form.ID = {slotId}")
                Record($"Actor_{_activeAlias}.ShowActor()")

                _actionNameById = LoadDefaultActionsMap(fileName)

                ' Engine is used here without the Nothing check that SetActiveSlot performs. Any
                ' exception from this block is reported by the Catch below as an ACT load error.
                Dim actions As Integer() = slot.ActorControl.Engine.GetActions()
                Array.Sort(actions)

                ActionComboBox.BeginUpdate()
                Try
                    ActionComboBox.Items.Clear()
                    For Each id In actions
                        ActionComboBox.Items.Add(New ActionItem(GetDisplayNameForId(id), id))
                    Next
                    If ActionComboBox.Items.Count > 0 Then
                        ActionComboBox.SelectedIndex = 0
                    End If
                Finally
                    ActionComboBox.EndUpdate()
                End Try

                ' The actor is shown only after its action list is filled.
                slot.ActorControl.ShowActor()
            Catch ex As Exception
                MessageBox.Show(Me, "Error loading ACT file:" & Environment.NewLine & ex.Message,
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Plays the selected ActionItem on the active actor, stopping current playback first, and
    ''' records PlayAction with the id.
    ''' </summary>
    Private Sub BtnPlay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnPlay.Click
        Try
            If ActionComboBox.SelectedItem Is Nothing Then
                MessageBox.Show(Me, "Please load an Actor and select an action!")
                Exit Sub
            End If

            Dim item = TryCast(ActionComboBox.SelectedItem, ActionItem)
            If item Is Nothing Then
                MessageBox.Show(Me, "Please select a valid action!")
                Exit Sub
            End If

            Dim act = GetActiveSlot()
            Dim actionId As Integer = item.Id

            act.ActorControl.StopPlayback()
            act.ActorControl.PlayAction(actionId)

            Record($"Actor_{_activeAlias}.PlayAction({actionId})")
        Catch ex As Exception
            MessageBox.Show(Me, "Could not play action:" & Environment.NewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Speaks TextBox2's text on the active actor after starting action 4. Empty text makes the
    ''' actor speak a fixed prompt instead, and that prompt is not recorded.
    ''' </summary>
    Private Sub FrontierCircleButtonControl1_Click_1(sender As Object, e As EventArgs) Handles FrontierCircleButtonControl1.Click
        Try
            Dim act = GetActiveSlot()
            Dim text As String = TextBox2.Text

            If String.IsNullOrEmpty(text) Then
                act.ActorControl.Speak("I need text to speak!")
                Exit Sub
            End If

            act.ActorControl.PlayAction(4)
            act.ActorControl.Speak(text)

            ' Quote makes the text a literal. For example, He said "hi" followed by a line break
            ' is recorded as Speak("He said ""hi""").
            Record($"Actor_{_activeAlias}.Speak({Quote(text)})")
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Two separate Try blocks let playback be stopped and action 1 be started even when
    ''' StopSpeaking fails. Every error, including having no active actor, is swallowed, and nothing
    ''' is recorded.
    ''' </summary>
    Private Sub FrontierCircleButtonControl2_Click(sender As Object, e As EventArgs) Handles FrontierCircleButtonControl2.Click
        Try
            GetActiveSlot().ActorControl.StopSpeaking()
        Catch
        End Try

        Try
            Dim act = GetActiveSlot()
            act.ActorControl.StopPlayback()
            act.ActorControl.PlayAction(1)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Clicking this control plays action 5 on the active slot's actor, not on
    ''' FrontierActorControl1 itself. Failures are ignored.
    ''' </summary>
    Private Sub FrontierActorControl1_Click(sender As Object, e As EventArgs) Handles FrontierActorControl1.Click
        Try
            GetActiveSlot().ActorControl.PlayAction(5)
            Record($"Actor_{_activeAlias}.PlayAction(5)")
        Catch
        End Try
    End Sub

    Private Sub FrontierPodiumControl1_Click_1(sender As Object, e As EventArgs) Handles FrontierPodiumControl1.Click

    End Sub

    ''' <summary>
    ''' Returns "name (id)" from the map, or "actionUnknown (id)"; for example, id 3 with map entry
    ''' 3→X gives "X (3)".
    ''' </summary>
    Private Function GetDisplayNameForId(ByVal id As Integer) As String
        Dim nm As String = Nothing
        If _actionNameById IsNot Nothing AndAlso _actionNameById.TryGetValue(id, nm) Then
            Return $"{nm} ({id})"
        End If
        Return $"actionUnknown ({id})"
    End Function
    ''' <summary>
    ''' Produces a double-quoted literal in which embedded quotes are doubled and CR/LF characters
    ''' are removed. Passing Nothing throws at Replace.
    ''' </summary>
    Friend Shared Function Quote(s As String) As String
        Dim t As String = s.Replace("""", """""")
        t = t.Replace(vbCrLf, "").Replace(vbLf, "").Replace(vbCr, "")
        Return """" & t & """"
    End Function
    ''' <summary>
    ''' Reads defaultactions.h, taking the copy beside the application before the one beside
    ''' actPath, and maps numeric ids to #define names. The regex accepts "#define NAME 12" and the
    ''' cast form "#define NAME ((int) 12)", each optionally followed by a // comment, and matches
    ''' case-insensitively. Lines that do not fit are ignored. With no file found an empty map is
    ''' returned.
    ''' </summary>
    Private Shared Function LoadDefaultActionsMap(ByVal actPath As String) As Dictionary(Of Integer, String)
        Dim map As New Dictionary(Of Integer, String)

        Dim appFolderDefaultActions As String =
            Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "defaultactions.h")
        Dim actorsFolderDefaultActions As String =
            Path.Combine(Path.GetDirectoryName(actPath), "defaultactions.h")
        Dim chosenPath As String = Nothing

        If File.Exists(appFolderDefaultActions) Then
            chosenPath = appFolderDefaultActions
        ElseIf File.Exists(actorsFolderDefaultActions) Then
            chosenPath = actorsFolderDefaultActions
        End If

        If String.IsNullOrEmpty(chosenPath) Then
            Return map
        End If
        Dim rx As New Regex(
        "^\s*#define\s+(?<name>[A-Za-z_]\w*)\s+(?:\(\(\s*\w+\s*\)\s*)?(?<id>\d+)\s*\)?\s*(?://.*)?$",
        RegexOptions.Compiled Or RegexOptions.IgnoreCase Or RegexOptions.CultureInvariant)
        For Each line In File.ReadAllLines(chosenPath)
            Dim t = line.Trim()
            ' Blank lines and lines that start with // are skipped before matching.
            If t.Length = 0 OrElse t.StartsWith("//") Then Continue For

            Dim m = rx.Match(t)
            If m.Success Then
                Dim nm = m.Groups("name").Value
                Dim idVal As Integer
                ' Digit strings too large for Integer fail TryParse and are skipped.
                If Integer.TryParse(m.Groups("id").Value, idVal) Then
                    ' When several names share an id, the first one in the file is kept.
                    If Not map.ContainsKey(idVal) Then
                        map.Add(idVal, nm)
                    End If
                End If
            End If
        Next

        Return map
    End Function
    ''' <summary>
    ''' Sets auto-idle on the form's own FrontierActorControl1 according to the file. genie.ani is
    ''' treated as a regular actor, other .ani files become props that are shown with auto-idle off
    ''' and action 1 started, and everything else gets auto-idle on. _activeIsAniProp is reset
    ''' first, so it stays False for genie.ani.
    ''' </summary>
    Private Sub ApplyAutoIdleByFile(filePath As String)
        Dim fileName As String = IO.Path.GetFileName(filePath)
        Dim extension As String = IO.Path.GetExtension(filePath)

        _activeIsAniProp = False

        If String.Equals(fileName, "genie.ani", StringComparison.OrdinalIgnoreCase) Then
            FrontierActorControl1.AutoIdleEnabled = True
            Exit Sub
        End If

        If String.Equals(extension, ".ani", StringComparison.OrdinalIgnoreCase) Then
            _activeIsAniProp = True
            FrontierActorControl1.AutoIdleEnabled = False
            FrontierActorControl1.Visible = True
            FrontierActorControl1.PlayAction(1)
        Else
            FrontierActorControl1.AutoIdleEnabled = True
            _activeIsAniProp = False
        End If
    End Sub

    ''' <summary>
    ''' Props are only made visible, while actors go through ShowActor.
    ''' </summary>
    Private Sub ShowActiveThing()
        If _activeIsAniProp Then
            FrontierActorControl1.Visible = True
        Else
            FrontierActorControl1.ShowActor()
        End If
    End Sub

    ''' <summary>
    ''' Props are only made invisible, while actors go through HideActor.
    ''' </summary>
    Private Sub HideActiveThing()
        If _activeIsAniProp Then
            FrontierActorControl1.Visible = False
        Else
            FrontierActorControl1.HideActor()
        End If
    End Sub

    ''' <summary>
    ''' Activates, and binds if needed, the selected actor, asks the stage to ensure it is loaded by
    ''' its alias, then shows both the slot form and the actor and records ShowActor.
    ''' </summary>
    Private Sub btnShow_Click(sender As Object, e As EventArgs) Handles btnShow.Click
        Try
            EnsureActiveFromCombo()

            Dim act = GetActiveSlot()

            Stage.EnsureActorLoaded(act.AliasName)

            If Not act.Visible Then act.Show()
            act.ActorControl.ShowActor()
            Record($"Actor_{_activeAlias}.ShowActor()")
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' EnsureActiveFromCombo runs first, so hiding an actor that is not yet bound still loads,
    ''' binds, places and records it before hiding it.
    ''' </summary>
    Private Sub btnHide_Click(sender As Object, e As EventArgs) Handles btnHide.Click
        Try
            EnsureActiveFromCombo()
            GetActiveSlot().ActorControl.HideActor()
            Record($"Actor_{_activeAlias}.HideActor()")
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub
    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    ''' <summary>
    ''' Any background other than LightGray, including the initial one, switches to LightGray.
    ''' </summary>
    Private Sub Panel1_Click(sender As Object, e As EventArgs) Handles Panel1.Click
        If Panel1.BackColor = Color.LightGray Then
            Panel1.BackColor = Color.DarkCyan
        Else
            Panel1.BackColor = Color.LightGray
        End If

    End Sub

    ''' <summary>
    ''' Reloads the actor list the same way Form3_Load does and reapplies ActionComboBox settings.
    ''' It does not refill the actions or props, and the active alias is kept even though clearing
    ''' the items drops the combo selection. It then has Actor_Toolkit's control play action 4 and
    ''' speak a confirmation.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ActionComboBox.DropDownStyle = ComboBoxStyle.DropDownList
        ActionComboBox.DisplayMember = "Text"
        ActionComboBox.ValueMember = "Id"

        Dim actorsDir = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ACTORS")
        If Directory.Exists(actorsDir) Then
            ComboBoxActors.Items.Clear()
            For Each filePath As String In Directory.GetFiles(actorsDir, "*.act")
                ComboBoxActors.Items.Add(Path.GetFileNameWithoutExtension(filePath))
            Next

            For Each filePath As String In Directory.GetFiles(actorsDir, "*.ACT")
                Dim a As String = Path.GetFileNameWithoutExtension(filePath)
                If Not ComboBoxActors.Items.Contains(a) Then ComboBoxActors.Items.Add(a)
            Next
        End If
        Actor_Toolkit.FrontierActorControl1.PlayAction(4)
        Actor_Toolkit.FrontierActorControl1.Speak("Actor combobox has refreshed!")
    End Sub

    ''' <summary>
    ''' RemoveHandler before AddHandler keeps a single MouseDown handler per control across repeated
    ''' calls. A control that already has a menu gets one What's This item. A tip-bearing control
    ''' without a menu gets a generated one, a full edit menu for text boxes since it replaces their
    ''' built-in menu. Any other control is left alone.
    ''' </summary>
    Private Sub AttachSharedContextMenu()
        Dim ctrls = New Control() {Button2, ComboBoxActors, PropComboBox, ActionComboBox, TextBox1, TextBox2, Panel1}
        For Each c In ctrls
            RemoveHandler c.MouseDown, AddressOf AnyControl_MouseDown
            AddHandler c.MouseDown, AddressOf AnyControl_MouseDown
        Next
        For Each c In ctrls
            If c.ContextMenuStrip IsNot Nothing Then
                EnsureSingleWhatsThisItem(c.ContextMenuStrip)
            ElseIf ControlHasTip(c) Then
                If TypeOf c Is TextBoxBase Then
                    c.ContextMenuStrip = BuildTextBoxMenuWithWhatsThis(DirectCast(c, TextBoxBase))
                Else
                    c.ContextMenuStrip = BuildSimpleWhatsThisOnlyMenu()
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows a balloon chosen by the control's Name, so renaming a control in the designer silently
    ''' drops it to the generic Case Else balloon.
    ''' </summary>
    Private Sub ShowTipForControl(src As Control)
        Select Case src.Name
            Case "Button2"
                FrontierTip.Show(
                "Refresh list",
                "This button refreshes the Action and Actor comboboxes.",
                Button2,
                FrontierTipService.BalloonStyle.BottomCenter,
                0, False, True)

            Case "ComboBoxActors"
                FrontierTip.Show(
                "Actor selector",
                "Pick which actor alias you want to control. Changing selection updates the active slot.",
                ComboBoxActors,
                FrontierTipService.BalloonStyle.TopLeft,
                0, False, True)

            Case "PropComboBox"
                FrontierTip.Show(
                "Prop selector",
                "Pick which prop alias you want to control. Changing selection updates the active slot.",
                PropComboBox,
                FrontierTipService.BalloonStyle.TopLeft,
                0, False, True)

            Case "ActionComboBox"
                FrontierTip.Show(
                "Action selector",
                "Select an animation/action ID to play with Play. Please note the action names are inaccurate for props.",
                ActionComboBox,
                FrontierTipService.BalloonStyle.TopLeft,
                0, False, True)

            Case "TextBox2"
                FrontierTip.Show(
                "Speak box",
                "Type what you want the actor to say, then press the Speak button.",
                TextBox2,
                FrontierTipService.BalloonStyle.BottomLeft,
                0, False, True)

            Case "Panel1"
                FrontierTip.Show(
                "Spawn panel",
                "This is where the actor spawns. You may drag the actor away from this.",
                Panel1,
                FrontierTipService.BalloonStyle.BottomRight,
                0, False, True)

            Case Else
                FrontierTip.Show(
                "Frontier Actor Tip Service",
                "HOW DID YOU GET THIS ERROR WHAT DI DYOU CLICK AAAAAAAAAAA (contact me please) " & src.Name,
                src,
                FrontierTipService.BalloonStyle.TopRight,
                0, False, True)
        End Select
    End Sub

    ''' <summary>
    ''' This list must match the Case labels in ShowTipForControl. Adding a tip means editing both
    ''' places.
    ''' </summary>
    Private Function ControlHasTip(c As Control) As Boolean
        If c Is Nothing Then Return False
        Select Case c.Name
            Case "Button2", "ComboBoxActors", "PropComboBox", "ActionComboBox", "TextBox2", "Panel1"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Keeps exactly one What's This item at the end of the menu. Earlier copies, matched by name
    ''' or text (including a designer item named ToolStripMenuItem1), are removed. The loop runs
    ''' backwards so RemoveAt does not shift items not yet visited. For example, [A] becomes [A,
    ''' sep, What's This], and a second call removes the item, reuses the trailing separator and
    ''' gives the same result.
    ''' </summary>
    Private Sub EnsureSingleWhatsThisItem(cms As ContextMenuStrip)
        If cms Is Nothing Then Exit Sub

        For i As Integer = cms.Items.Count - 1 To 0 Step -1
            Dim it = cms.Items(i)
            If it Is Nothing Then Continue For
            Dim byName As Boolean = String.Equals(it.Name, "miWhatsThis", StringComparison.OrdinalIgnoreCase) OrElse
                                String.Equals(it.Name, "ToolStripMenuItem1", StringComparison.OrdinalIgnoreCase)
            Dim byText As Boolean = String.Equals(it.Text?.Trim(), "What's This?", StringComparison.OrdinalIgnoreCase) OrElse
                                String.Equals(it.Text?.Trim(), "Whats This?", StringComparison.OrdinalIgnoreCase)
            If byName OrElse byText Then
                cms.Items.RemoveAt(i)
            End If
        Next

        If cms.Items.Count > 0 AndAlso Not TypeOf cms.Items(cms.Items.Count - 1) Is ToolStripSeparator Then
            cms.Items.Add(New ToolStripSeparator() With {.Name = "miWhatsThis_sep"})
        End If
        Dim mi As New ToolStripMenuItem("What's This?") With {.Name = "miWhatsThis"}
        AddHandler mi.Click, AddressOf WhatsThis_Click
        cms.Items.Add(mi)
    End Sub
    ''' <summary>
    ''' Builds an edit menu whose handlers capture tb. The Opening handler recomputes every item's
    ''' Enabled state each time the menu opens, for example disabling Cut, Paste and Delete on
    ''' read-only boxes and Paste when the clipboard has no text.
    ''' </summary>
    Private Function BuildTextBoxMenuWithWhatsThis(tb As TextBoxBase) As ContextMenuStrip
        Dim cms As New ContextMenuStrip()

        Dim miUndo As New ToolStripMenuItem("Undo")
        AddHandler miUndo.Click, Sub() If tb.CanUndo Then tb.Undo()
        Dim miCut As New ToolStripMenuItem("Cut")
        AddHandler miCut.Click, Sub() tb.Cut()
        Dim miCopy As New ToolStripMenuItem("Copy")
        AddHandler miCopy.Click, Sub() tb.Copy()
        Dim miPaste As New ToolStripMenuItem("Paste")
        AddHandler miPaste.Click, Sub() tb.Paste()
        Dim miDelete As New ToolStripMenuItem("Delete")
        ' Delete replaces the selection with an empty string, so it only acts when something is
        ' selected.
        AddHandler miDelete.Click, Sub() If tb.SelectionLength > 0 Then tb.SelectedText = ""
        Dim miSelectAll As New ToolStripMenuItem("Select All")
        AddHandler miSelectAll.Click, Sub() tb.SelectAll()

        cms.Items.Add(miUndo)
        cms.Items.Add(New ToolStripSeparator())
        cms.Items.Add(miCut)
        cms.Items.Add(miCopy)
        cms.Items.Add(miPaste)
        cms.Items.Add(miDelete)
        cms.Items.Add(New ToolStripSeparator())
        cms.Items.Add(miSelectAll)
        cms.Items.Add(New ToolStripSeparator())
        Dim miWhatsThis As New ToolStripMenuItem("What's This?") With {.Name = "miWhatsThis"}
        AddHandler miWhatsThis.Click, AddressOf WhatsThis_Click
        cms.Items.Add(miWhatsThis)

        AddHandler cms.Opening, Sub(s, e)
                                    miUndo.Enabled = tb.CanUndo
                                    miCut.Enabled = tb.SelectionLength > 0 AndAlso Not tb.ReadOnly
                                    miCopy.Enabled = tb.SelectionLength > 0
                                    miPaste.Enabled = Clipboard.ContainsText() AndAlso Not tb.ReadOnly
                                    miDelete.Enabled = tb.SelectionLength > 0 AndAlso Not tb.ReadOnly
                                    miSelectAll.Enabled = tb.TextLength > 0
                                End Sub

        Return cms
    End Function
    Private Function BuildSimpleWhatsThisOnlyMenu() As ContextMenuStrip
        Dim cms As New ContextMenuStrip()
        Dim miWhatsThis As New ToolStripMenuItem("What's This?") With {.Name = "miWhatsThis"}
        AddHandler miWhatsThis.Click, AddressOf WhatsThis_Click
        cms.Items.Add(miWhatsThis)
        Return cms
    End Function

    ''' <summary>
    ''' Uses the last control that got a MouseDown (a right-click happens before its menu opens).
    ''' Without one it falls back to the SourceControl of the strip that owns the clicked item.
    ''' </summary>
    Private Sub WhatsThis_Click(sender As Object, e As EventArgs)
        Dim src As Control = _lastClickedControl
        If src Is Nothing Then
            Dim miSender = TryCast(sender, ToolStripItem)
            Dim hostCms = TryCast(miSender?.Owner, ContextMenuStrip)
            If hostCms IsNot Nothing Then
                src = hostCms.SourceControl
            End If
        End If
        If src IsNot Nothing Then ShowTipForControl(src)
    End Sub

    ''' <summary>
    ''' Any mouse button counts, and the value is never cleared.
    ''' </summary>
    Private Sub AnyControl_MouseDown(sender As Object, e As MouseEventArgs)
        _lastClickedControl = TryCast(sender, Control)
    End Sub
    ''' <summary>
    ''' Only MDI parent closing, Application.Exit, Task Manager and Windows shutdown let the form
    ''' close. Any other reason, including the user's close box or an owner form closing, is
    ''' cancelled and the form is minimized, so it stays subscribed to the stage with its state
    ''' intact.
    ''' </summary>
    Private Sub Form3_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.MdiFormClosing OrElse
        e.CloseReason = CloseReason.ApplicationExitCall OrElse
        e.CloseReason = CloseReason.TaskManagerClosing OrElse
        e.CloseReason = CloseReason.WindowsShutDown Then
            Return
        End If
        e.Cancel = True
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Applies the same genie.ani/.ani/other auto-idle rules to a given control, without touching
    ''' _activeIsAniProp or forcing visibility. A Nothing control is ignored.
    ''' </summary>
    Private Sub ApplyAutoIdleByFile(ctrl As FrontierUtopia.FrontierActorControl, filePath As String)
        If ctrl Is Nothing Then Exit Sub
        If String.Equals(Path.GetFileName(filePath), "genie.ani", StringComparison.OrdinalIgnoreCase) Then
            ctrl.AutoIdleEnabled = True : Exit Sub
        End If
        If String.Equals(Path.GetExtension(filePath), ".ani", StringComparison.OrdinalIgnoreCase) Then
            ctrl.AutoIdleEnabled = False : ctrl.PlayAction(1)
        Else
            ctrl.AutoIdleEnabled = True
        End If
    End Sub
    ''' <summary>
    ''' Find PROPS directory
    ''' </summary>
    Private Shared Function GetPropsDir() As String
        ' The trailing separator is trimmed so GetParent returns the real parent rather than the
        ' same folder. The loop checks the base folder and up to four ancestors; for a base of
        ' D:\tools\viewer\bin\x, those are x, bin, viewer, tools and D:\. When none has PROPS, or
        ' the root is reached first, it returns base\PROPS even if that folder does not exist, so
        ' callers check existence.
        Dim baseDir As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        Dim probe As Integer = 0
        Do
            Dim candidate As String = Path.Combine(baseDir, "PROPS")
            If Directory.Exists(candidate) Then Return candidate
            Dim parent As DirectoryInfo = Directory.GetParent(baseDir)
            If parent Is Nothing Then Exit Do
            baseDir = parent.FullName
            probe += 1
        Loop While probe <= 4

        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PROPS")
    End Function

    ''' <summary>
    ''' Prop counterpart of GetActiveSlot, with the same throwing rules.
    ''' </summary>
    Private Function GetActivePropSlot() As ActorSlotForm
        If Stage Is Nothing Then Throw New Exception("Stage was not set.")
        If _activePropSlotId <= 0 Then Throw New Exception("No active prop loaded.")
        Return Stage.GetSlot(_activePropSlotId)
    End Function

    ''' <summary>
    ''' Turns the PropComboBox selection into the active prop. The alias is "Prop_" plus the name's
    ''' word characters, so "Magic Wand" gives "Prop_MagicWand" and "!!" gives "Prop_Anim". Names
    ''' that strip to the same alias, such as "a-b" and "ab", share one slot. The file must exist
    ''' even when the alias is already bound. Unlike the actor path, the stage's active slot is
    ''' never changed.
    ''' </summary>
    Private Sub EnsureActivePropFromCombo()
        If Stage Is Nothing Then Throw New Exception("Stage not set.")
        If PropComboBox.SelectedItem Is Nothing Then Throw New Exception("Select a prop first.")
        Dim propName As String = PropComboBox.SelectedItem.ToString().Trim()
        If propName.Length = 0 Then Throw New Exception("Select a prop first.")

        ' build path to the prop file
        Dim propsDir As String = GetPropsDir()
        Dim propPath As String = Path.Combine(propsDir, propName & ".ANI")
        If Not File.Exists(propPath) Then
            propPath = Path.Combine(propsDir, propName & ".ani")
        End If
        If Not File.Exists(propPath) Then
            Throw New Exception("Prop file not found: " & Path.Combine("PROPS", propName & ".ANI"))
        End If
        Dim propsAlias As String = "Prop_" & Regex.Replace(propName, "[^\w]", "")
        If propsAlias = "Prop_" Then
            propsAlias = "Prop_Anim"
        End If
        ' A bound prop is reused without reloading, moving or recording.
        If Stage.IsAliasBound(propsAlias) Then
            Dim slotExisting = Stage.Resolve(propsAlias)
            _activePropAlias = propsAlias
            _activePropSlotId = slotExisting.SlotId
            Exit Sub
        End If

        Dim slotId As Integer
        If Not Stage.TryGetFreeSlotId(slotId) Then
            Throw New Exception("All actor slots are in use (HOW?!). Hide/close something first.")
        End If
        Dim s = Stage.GetSlot(slotId)
        s.ActorControl.TransparencyColor = My.Settings.DefaultTransparencyColor
        s.ActorControl.Visible = True
        ' With HideControlWhenHidden off, the control stays visible while hidden. Prop visibility
        ' is instead toggled through Visible in the show and hide handlers.
        s.ActorControl.HideControlWhenHidden = False
        s.ActorControl.SourceFile = propPath
        ApplyAutoIdleByFile(s.ActorControl, propPath)
        Stage.BindAlias(propsAlias, slotId)
        _activePropAlias = propsAlias
        _activePropSlotId = slotId
        If Not s.Visible Then s.Show()
        s.Location = GetDefaultSpawnScreenPoint()
        Record($"{_activePropAlias}.Form.ID = {slotId}")
    End Sub
    ''' <summary>
    ''' True for any .ani file except genie.ani, matching the prop rule in ApplyAutoIdleByFile. An
    ''' empty path gives False.
    ''' </summary>
    Private Shared Function IsAniProp(filePath As String) As Boolean
        If String.IsNullOrEmpty(filePath) Then Return False
        If String.Equals(Path.GetFileName(filePath), "genie.ani", StringComparison.OrdinalIgnoreCase) Then Return False
        Return String.Equals(Path.GetExtension(filePath), ".ani", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Binds the prop if needed, shows its slot form, then makes .ani props visible or calls
    ''' ShowActor for anything else, and records ShowActor under the prop alias.
    ''' </summary>
    Private Sub btnShowProp_Click(sender As Object, e As EventArgs) Handles btnShowProp.Click
        Try
            EnsureActivePropFromCombo()
            Dim s = GetActivePropSlot()
            If Not s.Visible Then s.Show()
            If IsAniProp(s.ActorControl.SourceFile) Then
                s.ActorControl.Visible = True
            Else
                s.ActorControl.ShowActor()
            End If
            Record($"{_activePropAlias}.ShowActor()")

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Binds the prop if needed, so hiding an unbound prop first spawns it, then hides .ani props
    ''' through Visible and others through HideActor.
    ''' </summary>
    Private Sub BtnHideProp_Click(sender As Object, e As EventArgs) Handles BtnHideProp.Click
        Try
            EnsureActivePropFromCombo()
            Dim s = GetActivePropSlot()
            If IsAniProp(s.ActorControl.SourceFile) Then
                s.ActorControl.Visible = False
            Else
                s.ActorControl.HideActor()
            End If
            Record($"{_activePropAlias}.HideActor()")
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub
    Private Sub PropComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PropComboBox.SelectedIndexChanged
        ' Intentionally left blank.
        ' We do NOT auto-bind / auto-show here.
        ' You must press Show / Hide to commit the selection.
    End Sub

    Private Sub ActionComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ActionComboBox.SelectedIndexChanged

    End Sub

    Private Sub Form3_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    ''' <summary>
    ''' Immutable text/id pair held in ActionComboBox. Form3_Load sets DisplayMember to "Text" and
    ''' ValueMember to "Id" by name, so renaming these properties breaks that binding. ToString
    ''' returns Text for any display that ignores DisplayMember.
    ''' </summary>
    Private NotInheritable Class ActionItem
        Private _Text As String
        Private _Id As Integer
        Public ReadOnly Property Text As String
            Get
                Return _Text
            End Get
        End Property
        Public ReadOnly Property Id As Integer
            Get
                Return _Id
            End Get
        End Property
        Public Sub New(ByVal text As String, ByVal id As Integer)
            _Text = text : _Id = id
        End Sub
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

End Class
